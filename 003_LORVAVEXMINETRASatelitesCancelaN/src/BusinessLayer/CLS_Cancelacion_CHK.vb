' Installs and verifies the database side of a module whose program code string is "CancelaNET".
' ExecuteAssemblyBookStructure opens connections, runs the base installation, then checks books,
' configuration defaults, stored procedures, reports, menus and ribbon entries, and either commits
' everything or rolls back. GetDefaultBookStructure separately collects the book definitions and
' runs a setup script. The menu and ribbon helpers look up an existing item by caption or
' description and create one only when no positive id is found, so rerunning the installation
' reuses rows. VerifyMenu must run before VerifyRibbon, because the ribbon children are looked up
' by the menu captions that VerifyMenu creates.
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.PROCNASA.GLOBAL
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.PROCNASA.Enumeraciones
Imports LORVAVEX.PROCNASA.Clases
Imports System.Text
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.BAC

Imports LORVAVEX.PROCNASA.Clases.CLS_TiposDatosSAT

Imports LORVAVEX.MINETRA.Loc.RecursosLocalizables
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer

Namespace BusinessLayer
''' <summary>
''' Installation step for the module: the overridden members supply its metadata and book list, and
''' the public helpers build its menu and ribbon.
''' </summary>
Public Class CLS_Cancelacion_CHK
    Inherits CLS_AssemblyStructure

    ''' <summary>
    ''' Set to an empty string by the constructor; nothing else in this class assigns it.
    ''' </summary>
    Public ApplicationPath As String

    Public Sub New()

        ApplicationPath = String.Empty
    End Sub

    ''' <summary>
    ''' Returns the base class result when every step succeeds, or 0 when no connection could be
    ''' opened. All steps share the connections object, so they commit or roll back together.
    ''' </summary>
    Public Overrides Function ExecuteAssemblyBookStructure() As Integer
        Dim oConfig As CLS_CHKConnections = Nothing
        Try
            oConfig = New CLS_CHKConnections
            oConfig.StartConnectionsAndTransactions()
            ' Reflection checks every public property of the connections object; if all are
            ' Nothing, the install stops here with 0, before any commit or rollback. A type with
            ' no public properties also returns 0, because All is True on an empty sequence.
            If oConfig.GetType.GetProperties.All(Function(X) X.GetValue(oConfig) Is Nothing) Then
                Return 0
            End If
            'Cargar las conexiones de la BAC
            SqlHelper.CHKConnections = oConfig

            ' The base installation runs first, and its result is the value returned after the
            ' commit.
            Dim Result As Integer = MyBase.ExecuteAssemblyBookStructure()

            Dim oBook As New CLS_CertificadoBAL
            ' An existing book only has its fields checked, and a missing one is created; in both
            ' cases the certificate table is altered next.
            If oBook.CheckIfBookExists Then
                oBook.CheckFields()
            Else
                oBook.CreateBook()
            End If
            oBook.AlterTableCertificateTable()

            '' GeneralConfig
            Dim oConfiguracionGeneral As New CLS_GeneralConfigBAL
            oConfiguracionGeneral.VerifyGuardataSetup()

            '' Configuración del pac
            CLS_ConfiguracionPacBAL.DefaultValue()

            '' Tipo Comprobante
            Dim TipoComprobanteBAL As New CLS_TipoComprobanteBAL
            TipoComprobanteBAL.AlterTableFieldReport()
            TipoComprobanteBAL.VerifyDefaultCFDTypes()

            '' Folios Control
            Dim FoliosControlBAL = New CLS_FoliosControlBAL
            FoliosControlBAL.SetFoliosControl()


            ''Se actualizaron las series de cancelacion CR y CP
            CLS_CancelacionCFDI.VerifySeriesCancelacionRecibidas()
            CLS_CancelacionCFDI.VerifyMailTemplate()
            Dim objFacturasBAL As New CLS_FacturasCancelacion_BAL
            objFacturasBAL.CreateStoredProcedureCancelacionesPendientes()
            CLS_FacturasCancelacion_BAL.GetOrCreateReportCancelacionesPendientes()

            ' The menu must exist before the ribbon, since VerifyRibbon reads menu options by
            ' caption.
            VerifyMenu()
            VerifyRibbon()

            ' The commit happens only after every step, including menu and ribbon, has finished
            ' without throwing.
            oConfig.CloseWithCommit()
            Return Result

        Catch ex As Exception
            ' A rollback is attempted only when the connections were published to SqlHelper and
            ' the local object exists, so an early failure in the constructor skips it.
            If SqlHelper.CHKConnections IsNot Nothing AndAlso oConfig IsNot Nothing Then
                oConfig.CloseWithRollBack()
            End If
            ' Callers receive a plain Exception carrying only the original message.
            Throw New Exception(ex.Message)
        End Try

    End Function

    Public Overrides Function GetAssemblyDescription() As String
        Return "Permite la creación y gestión de sus Facturas de manera práctica y sencilla con todos los requisitos del SAT."
    End Function

    Public Overrides Function GetAssemblyIcon() As System.Drawing.Image
        Return Nothing
    End Function

    ''' <summary>
    ''' This name matches the program code string used for every book, menu and ribbon entry in this
    ''' class.
    ''' </summary>
    Public Overrides Function GetAssemblyName() As String
        Return "CancelaNET"
    End Function

    Public Overrides Function GetAssemblyUrl() As String
        Return String.Empty
    End Function

    ''' <summary>
    ''' Builds the book definitions in a fixed order, each tagged "CancelaNET" except the
    ''' operation-type structure, which takes no argument. If any step or the script fails, no list
    ''' is returned.
    ''' </summary>
    Public Overrides Function GetDefaultBookStruct() As System.Collections.Generic.List(Of CLS_BookStructure)
        Try
            Dim List As New List(Of CLS_BookStructure)


            '' Configuracion General SAT
            Dim oConfiguracionGeneral As New CLS_GeneralConfigBAL
            List.Add(oConfiguracionGeneral.GetBookStructure("CancelaNET"))

            '' configuración para el PAC
            List.Add(CLS_ConfiguracionPacBAL.GetBookStructure("CancelaNET"))

            '' Certificado
            Dim oCertificateBAL As New CLS_CertificadoBAL
            List.Add(oCertificateBAL.GetCertificateBookStructure("CancelaNET"))

            '' Series
            Dim oSeries As New CLS_SerieBAL
            List.Add(oSeries.GetSeriesBookStructure("CancelaNET"))

            '' FoliosControl
            Dim oFolioControl As New CLS_FoliosControlBAL
            List.Add(oFolioControl.GetBookStructure("CancelaNET"))

            '' Cancelaciones de facturas
            Dim oFacturasCancelacionBAL As New CLS_FacturasCancelacion_BAL
            List.Add(oFacturasCancelacionBAL.GetBookStructure("CancelaNET"))

            '' TiposOperacion
            Dim oTiposOperacion As New CLS_TipoComprobanteBAL
            List.Add(oTiposOperacion.GetTipoOperacionBookStructure)

            ''Configuracion de Clasificación de Productos
            Dim ClasificacionUsuarioBal As New CLS_ClasificacionUsuario_BAL()
            List.Add(ClasificacionUsuarioBal.GetBookStructure("CancelaNET"))

            ''Configuracion de Configuracion del webservice
            Dim WebServiceConfigBAL As New CLS_WebServiceConfig_BAL()
            List.Add(WebServiceConfigBAL.GetBookStructure("CancelaNET"))

            ''Comprobantes a Cancelar
            Dim oCancelarBAL As New CLS_ComprobantesACancelar_BAL()
            List.Add(oCancelarBAL.GetBookStructure("CancelaNET"))

            ' Datos de la compania
            Dim oCompaniaBAL As New CLS_CompaniaBAL
            List.Add(oCompaniaBAL.GetCompanyInfoBookStructure("CancelaNET"))

            ' The script runs against the system connection only after every structure was
            ' collected. If it throws, the list already built is discarded.
            SqlHelper.ExecuteNonQuery(ScriptCancelacion(), CONFIG.SystemConnectionString)

            Return List
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Builds the hierarchy CancelaNET → Catálogos → Configuración, then CancelaNET → Transacciones
    ''' → Cancelación CFD y CFDI, then CancelaNET → Administracion. Items that already exist are
    ''' reused by caption. MenuFix runs last.
    ''' </summary>
    Public Sub VerifyMenu()
        Try
            Dim FindMenu As New CLS_MenuInfo() With {.OptionName = "CancelaNET", .ParentId = 0}
            Dim oMenu As New CLS_MENU()
            ' Menus is read once and used as the lookup list for every local helper call; items
            ' created later in this method are not added to it.
            Dim Menus As List(Of CLS_MenuInfo) = oMenu.FindBy(FindMenu)
            Dim ReportBAL As New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_ReportBAL()
            Dim oBook As New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_Book()
            Dim IdParent As Integer = 0

            Dim IdMODULO As Integer = 0
            Dim IdCAT As Integer = 0

            ' Each level takes the id returned by the level above it, whether that id was found or
            ' newly created.
            IdMODULO = CreateMenuItem(oMenu, Menus, 0, "CancelaNET", String.Empty, "CancelaNET")
            IdCAT = CreateMenuItem(oMenu, Menus, IdMODULO, "Catálogos", String.Empty, "CancelaNET")

            IdParent = CreateMenuItem(oMenu, Menus, IdCAT, "Configuración",
                                      String.Empty, "CancelaNET")

            ' These options go straight to CLS_MENU without the MenuFindOptionId lookup, so any
            ' duplicate check depends on CLS_MENU itself.
            oMenu.CreateMenuOption(IdParent, "Configuración de Certificados", String.Empty,
                                   TiposDeFormulario.Catalogo, IdIdioma, "CLS_UI_Certificados",
                                   Nothing, String.Empty, "CancelaNET")
            oMenu.CreateMenuOption(IdParent, "folios disponibles", String.Empty,
                                   TiposDeFormulario.Catalogo, "CancelaNET.CLS_UI_FoliosDisponibles", CONST_WIN_CATALOGO_ES,
                                   Nothing, "Como parámetros requiere invocar a una clase, por lo que se interconsulta el tipo de catalogo y como parámetro se mando el tipo ", "CancelaNET")
            oMenu.CreateMenuOption(IdParent, "Configuración del Pac", String.Empty,
                                   TiposDeFormulario.Catalogo, "CancelaNET.CLS_UI_FoliosDisponibles", CONST_WIN_TRANSACCION_ES,
                                   Nothing, "CLS_UI_ConfiguracionPAC", "CancelaNET")
            oMenu.CreateMenuOption(IdParent, "Conceptos ó Tipo de Servicio", String.Empty,
                                   TiposDeFormulario.Catalogo, "CancelaNET.CLS_UI_FoliosDisponibles", CONST_WIN_CATALOGO_VACIO_ES,
                                   Nothing, String.Empty, "CancelaNET")
            oMenu.CreateMenuOption(IdParent, "Parámetros generales",
                                   String.Empty, TiposDeFormulario.Catalogo, "CancelaNET.CLS_UI_FoliosDisponibles", "CLS_UI_General_Config",
                                   Nothing, String.Empty, "CancelaNET")
            oMenu.CreateMenuOption(IdParent, "Series de Facturas",
                                   String.Empty, TiposDeFormulario.Catalogo, "CancelaNET.CLS_UI_FoliosDisponibles", CONST_WIN_PROCESO_EDITABLE_ES,
                                   Nothing, String.Empty, "CancelaNET")
            '------------- FIN DE CATALOGOS
            Dim IdTRS As Integer = CreateMenuItem(oMenu, Menus, IdMODULO, "Transacciones", String.Empty, "CancelaNET")

            IdParent = CreateMenuItem(oMenu, Menus, IdTRS, "Cancelación CFD y CFDI",
                                      String.Empty, "CancelaNET")

            ' These two captions must match the strings VerifyRibbon passes to
            ' CreateRibbonChildren, or the ribbon lookup finds no menu row.
            CreateMenuOption(oMenu, Menus, IdParent, "Comprobantes pendientes de Cancelar",
                    String.Empty, TiposDeFormulario.Catalogo, IdIdioma, "CLS_UI_CANCELAR_CFD", Nothing,
                    String.Empty, "CancelaNET")
            CreateMenuOption(oMenu, Menus, IdParent, "CFD y CFDI recibidos/Informar cancelación",
                    String.Empty, TiposDeFormulario.Catalogo, IdIdioma, "CLS_UI_COMPROBANTES_RECIBIDOS", Nothing,
                    String.Empty, "CancelaNET")
            Dim iIdParent As Integer = CreateMenuItem(oMenu, Menus, IdMODULO, "Administracion",
                                           String.Empty, "CancelaNET")

            oMenu.CreateMenuOption(iIdParent, "Configuraciones de conexión a servicios web de factura electrónica",
                               String.Empty, TiposDeFormulario.Catalogo, "CancelaNET.CLS_UI_FoliosDisponibles",
                               "CLS_UI_ConfigWebserviceCancelacion", Nothing, String.Empty, "CancelaNET")

            ' Runs after every option is in place, so the batch it builds covers all rows with
            ' this program code.
            MenuFix()
        Catch ex As Exception
            Throw New Exception(String.Format("Error al crear el Menú: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Reads the ribbon table once and passes that snapshot to every step. Parent, page and
    ''' children are created in that order, each reusing an existing row when one matches.
    ''' </summary>
    Public Sub VerifyRibbon()
        Try
            Dim RibbonBAL = New CLS_RibbonConfiguration()
            Dim dtRibbon As DataTable = RibbonBAL.GetSimpleTable()

            ' Existing rows are relabeled with this program code before any lookup, because
            ' RibbonFindElementId matches on the program code. Rows filed under another code would
            ' otherwise not be found and would be inserted again. The relabeling also changes the
            ' in-memory rows, so the lookups that follow see the new code.
            RibbonFixProgramCode("Comprobantes pendientes de Cancelar", dtRibbon)
            Dim IdComprobantesACancelar = CreateRibbonParent("Comprobantes pendientes de Cancelar",
                RibbonBAL, dtRibbon)
            ' The page is created under the parent id returned just above.
            Dim IdPageCancelacionComprobantes = CreateRibbonPage("Cancelacion Comprobantes",
                IdComprobantesACancelar, RibbonBAL, dtRibbon)
            ' These strings are menu captions, not ribbon descriptions; each one must match a menu
            ' option row.
            Dim lMenuOptions = New List(Of String)
            lMenuOptions.Add("Comprobantes pendientes de Cancelar")
            lMenuOptions.Add("CFD y CFDI recibidos/Informar cancelación")

            CreateRibbonChildren(lMenuOptions, IdPageCancelacionComprobantes, RibbonBAL, dtRibbon)


        Catch ex As Exception
            Throw New Exception(String.Format("Error al instalar el Ribbon: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' All four creation helpers follow the same pattern. A positive id found for the caption in
    ''' Menus is returned as is; otherwise CLS_MENU creates the item and its id is returned. The
    ''' match ignores the parent, so an existing item with the same caption under another parent is
    ''' reused.
    ''' </summary>
    Public Function CreateMenuItem(ByVal MenuBAL As CLS_MENU, ByVal Menus As List(Of CLS_MenuInfo),
                        ByVal MenuConfig As CLS_MenuInfo, ByVal OptionConfig As CLS_MenuOptionInfo) As Integer
        Dim iMenuId As Integer = MenuFindOptionId(MenuConfig.OptionName, Menus)
        If iMenuId > 0 Then
            Return iMenuId
        End If
        Return MenuBAL.CreateMenuItem(MenuConfig, OptionConfig)
    End Function

    ''' <summary>
    ''' Example: if "Catálogos" is already in Menus with Id 12, then 12 is returned and CLS_MENU is
    ''' not called.
    ''' </summary>
    Public Function CreateMenuItem(ByVal MenuBAL As CLS_MENU, ByVal Menus As List(Of CLS_MenuInfo),
                        ByVal ParentId As Integer, ByVal Caption As String, ByVal Description As String,
                        ByVal ProgramCode As String) As Integer
        Dim iMenuId As Integer = MenuFindOptionId(Caption, Menus)
        If iMenuId > 0 Then
            Return iMenuId
        End If
        Return MenuBAL.CreateMenuItem(ParentId, Caption, Description, ProgramCode)
    End Function

    ''' <summary>
    ''' Overload that identifies the form by OptionId.
    ''' </summary>
    Public Function CreateMenuOption(ByVal MenuBAL As CLS_MENU, ByVal Menus As List(Of CLS_MenuInfo),
                        ByVal ParentId As Integer, ByVal Caption As String, ByVal Description As String,
                        ByVal OptionType As String, ByVal OptionId As Integer, ByVal Icon As Byte(),
                        ByVal UrlDocumentation As String, ByVal ProgramCode As String) As Integer
        Dim iMenuId As Integer = MenuFindOptionId(Caption, Menus)
        If iMenuId > 0 Then
            Return iMenuId
        End If
        Return MenuBAL.CreateMenuOption(ParentId, Caption, Description, OptionType, OptionId,
                           Icon, UrlDocumentation, ProgramCode)
    End Function

    ''' <summary>
    ''' Overload that identifies the form by assembly path and parameters.
    ''' </summary>
    Public Function CreateMenuOption(ByVal MenuBAL As CLS_MENU, ByVal Menus As List(Of CLS_MenuInfo),
                       ByVal ParentId As Integer, ByVal Caption As String, ByVal Description As String,
                       ByVal OptionType As String, ByVal AssemblyPath As String, ByVal Parameters As String,
                       ByVal Icon As Byte(), ByVal UrlDocumentacion As String, ByVal ProgramCode As String) As Integer
        Dim iMenuId As Integer = MenuFindOptionId(Caption, Menus)
        If iMenuId > 0 Then
            Return iMenuId
        End If
        Return MenuBAL.CreateMenuOption(ParentId, Caption, Description, OptionType, AssemblyPath, Parameters, Icon,
                                        UrlDocumentacion, ProgramCode)
    End Function

    ''' <summary>
    ''' Returns the Id of the first item whose OptionName equals the caption. It returns 0 when
    ''' Menus is Nothing or no item matches, and callers treat 0 as "create".
    ''' </summary>
    Public Function MenuFindOptionId(ByVal OptionName As String, ByVal Menus As List(Of CLS_MenuInfo)) As Integer
        If Menus IsNot Nothing Then
            Dim Menu As CLS_MenuInfo = Menus.Find(Function(X) X.OptionName = OptionName)
            If Menu IsNot Nothing Then
                Return Menu.Id
            End If
        End If
        Return 0
    End Function

    '' CAT
    Private Function CreateRibbonParent(ByVal sDescripcion As String,
                                   ByVal RibbonBAL As CLS_RibbonConfiguration, ByVal dtRibbon As DataTable) As Integer
        ' A parent is ItemType 0 at the root (ParentId 0, Order 0). It is found by program code,
        ' description and type, and inserted only when missing.
        Dim RibbonConfiguration As New CLS_RibbonConfigurationInfo
        RibbonConfiguration.Descripcion = sDescripcion
        RibbonConfiguration.ParentId = 0
        RibbonConfiguration.Order = 0
        RibbonConfiguration.ItemType = 0
        RibbonConfiguration.ProgramCode = "CancelaNET"
        Dim iRibbonId As Integer = RibbonFindElementId(dtRibbon, RibbonConfiguration)
        If iRibbonId > 0 Then
            Return iRibbonId
        End If
        Return RibbonBAL.InsertParent(RibbonConfiguration)
    End Function

    Private Function CreateRibbonPage(ByVal sDescripcion As String, ByVal IdRibbonPadre As Integer,
                ByVal RibbonBAL As CLS_RibbonConfiguration, ByVal dtRibbon As DataTable) As Integer
        ' A page is ItemType 1 under the given parent. The lookup does not use ParentId, so a page
        ' with the same description under another parent is reused.
        Dim RibbonConfiguration As New CLS_RibbonConfigurationInfo
        RibbonConfiguration.Descripcion = sDescripcion
        RibbonConfiguration.ParentId = IdRibbonPadre
        RibbonConfiguration.Order = 0
        RibbonConfiguration.ItemType = 1
        RibbonConfiguration.ProgramCode = "CancelaNET"
        Dim iRibbonId As Integer = RibbonFindElementId(dtRibbon, RibbonConfiguration)
        If iRibbonId > 0 Then
            Return iRibbonId
        End If
        Return RibbonBAL.InsertParent(RibbonConfiguration)
    End Function

    ''' <summary>
    ''' Creates one ItemType 2 entry per menu caption under the page, and inserts it only when no
    ''' matching ribbon row exists.
    ''' </summary>
    Private Sub CreateRibbonChildren(ByVal OptionsMenuName As List(Of String), ByVal IdPadre As Integer, ByVal RibbonBAL As CLS_RibbonConfiguration,
                                     ByVal dtRibbon As DataTable)

        Dim MenusOpciones As DataTable = RibbonBAL.GetOptionMenu()

        Dim oRibbonConfiguration As CLS_RibbonConfigurationInfo

        For Each Menu As String In OptionsMenuName
            ' The first row whose caption matches is used. If none matches, GetValue(0) throws and
            ' the whole ribbon step fails. Captions must not contain a single quote, because they
            ' are placed inside a quoted literal in the filter.
            Dim drMenu As DataRow = CType(MenusOpciones.Select(String.Format("menu_MNUNombreCaption = '{0}'", Menu)).GetValue(0), DataRow)
            ' Column 0 of the menu row is read as the option id and column 1 as its display name.
            Dim MenuOpcionId As Integer = drMenu(0)
            Dim MenuOpcionName As String = drMenu(1)

            oRibbonConfiguration = New CLS_RibbonConfigurationInfo
            oRibbonConfiguration.MenuOptionId = MenuOpcionId
            ' The ribbon description comes from the menu row, not from the list entry, and the
            ' lookup below matches on that description.
            oRibbonConfiguration.Descripcion = MenuOpcionName
            oRibbonConfiguration.ItemType = 2
            oRibbonConfiguration.Order = 0
            oRibbonConfiguration.ParentId = IdPadre
            oRibbonConfiguration.ProgramCode = "CancelaNET"

            Dim iRibbonId As Integer = RibbonFindElementId(dtRibbon, oRibbonConfiguration)
            If iRibbonId <= 0 Then
                '' El elemento de ribbon no existe
                RibbonBAL.InsertChild(oRibbonConfiguration)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Matches rows on program code, description and item type, and returns the rbc_RBCId of the
    ''' first match. It returns 0 for a Nothing or empty table or when no row matches. ParentId and
    ''' Order are not compared.
    ''' </summary>
    Public Function RibbonFindElementId(ByVal dtRibbonConfig As DataTable,
             ByVal RibbonConfigurationInfo As CLS_RibbonConfigurationInfo) As Integer

        If CBool(Not dtRibbonConfig Is Nothing) AndAlso dtRibbonConfig.Rows.Count > 0 Then
            Dim drs As DataRow() = dtRibbonConfig.Select(String.Format("rbc_PRCCodigo = '{0}' " &
                  " AND rbc_RBCDescripcion = '{1}' " &
                  " AND rbc_RBCTipoItem = {2} ", RibbonConfigurationInfo.ProgramCode, RibbonConfigurationInfo.Descripcion,
                  RibbonConfigurationInfo.ItemType))
            If Not drs Is Nothing AndAlso drs.Length > 0 Then
                Return CType(drs(0)(Cat_Ribbonconfiguration.rbc_RBCId), Integer)
            End If
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Finds the first row whose description equals PageName, under any program code. It relabels
    ''' that row and its direct children with "CancelaNET", both in the passed table and in the
    ''' database, and returns the number of rows the UPDATE affected. It returns 0 when no row has
    ''' that description.
    ''' </summary>
    Public Function RibbonFixProgramCode(ByVal PageName As String, ByRef dtRibbonConfig As DataTable) As Integer
        Try

            Dim stringResult As String
            Dim drs As DataRow()
            Dim iRibbonId As Integer = 0

            '' Encontrar la Pagina del Ribbon Comprobantes cancelar
            iRibbonId = 0
            drs = dtRibbonConfig.Select(String.Format("rbc_RBCDescripcion = '{0}'",
                                               PageName))
            If Not drs Is Nothing AndAlso drs.Length > 0 Then
                iRibbonId = CType(drs(0)(Cat_Ribbonconfiguration.rbc_RBCId), Integer)

                stringResult = String.Empty
                ' Builds an OR chain of child ids. Example: children 7 and 8 give "7 OR rbc_RBCId
                ' = 8 ".
                drs = dtRibbonConfig.Select(String.Format("rbc_RBCParentId = {0} ", iRibbonId))
                If Not drs Is Nothing AndAlso drs.Length > 0 Then
                    For Each dr As DataRow In drs
                        If String.IsNullOrEmpty(stringResult) Then
                            stringResult &= dr(Cat_Ribbonconfiguration.rbc_RBCId).ToString
                        Else
                            stringResult &= String.Format(" OR rbc_RBCId = {0} ", dr(Cat_Ribbonconfiguration.rbc_RBCId).ToString)
                        End If
                    Next
                End If

                '' Cambiar los hijos del ribbon
                If Not String.IsNullOrEmpty(stringResult) Then
                    ' Selecting those ids and appending them again repeats terms in the chain. The
                    ' set of ids it matches stays 7 and 8.
                    drs = dtRibbonConfig.Select(String.Format("(rbc_RBCId = {0})", stringResult))
                    If Not drs Is Nothing AndAlso drs.Length > 0 Then
                        For Each dr As DataRow In drs
                            If String.IsNullOrEmpty(stringResult) Then
                                stringResult &= dr(Cat_Ribbonconfiguration.rbc_RBCId).ToString
                            Else
                                stringResult &= String.Format(" OR rbc_RBCId = {0} ", dr(Cat_Ribbonconfiguration.rbc_RBCId).ToString)
                            End If
                        Next
                    End If
                End If

                ' The matched row's own id is added, so with id 5 the filter covers 7, 8 and 5.
                ' Deeper descendants are not included.
                If String.IsNullOrEmpty(stringResult) Then
                    stringResult &= CStr(iRibbonId)
                Else
                    stringResult &= String.Format(" OR rbc_RBCId = {0} ", iRibbonId)
                End If

                If Not String.IsNullOrEmpty(stringResult) Then
                    drs = dtRibbonConfig.Select(String.Format("( rbc_RBCId = {0} )", stringResult))
                    If Not drs Is Nothing AndAlso drs.Length > 0 Then
                        For Each dr As DataRow In drs
                            ' Changing the in-memory rows lets later lookups on the same table
                            ' match the new program code.
                            dr(Cat_Ribbonconfiguration.rbc_PRCCodigo) = "CancelaNET"
                        Next
                        ' The same OR chain becomes the WHERE clause, so the database rows and the
                        ' in-memory rows that are updated are the same set.
                        Return SqlHelper.ExecuteNonQuery(String.Format("  UPDATE cat_ribbonconfiguration SET rbc_PRCCodigo = '{0}' WHERE rbc_RBCId = {1}",
                                            "CancelaNET", stringResult), CONFIG.EstuderConnectionString)
                    End If
                End If
            End If

            Return 0
        Catch ex As Exception
            Throw New Exception(String.Format("Error al arreglar elements de ribbon: {0}", ex.Message))
        End Try

    End Function

    ''' <summary>
    ''' Reads all menu options and keeps only rows with this program code. For each row whose type
    ''' code maps to a window name, it appends one formatted statement to a single batch. It returns
    ''' the batch's affected-row count as Int16, and a count above 32767 makes CShort throw.
    ''' </summary>
    Public Function MenuFix() As Int16
        Try
            Dim MenuOptions As DataTable = SqlHelper.ExecuteDatatable(CONST_SQL_SELECT_MENU_OPT, CONFIG.EstuderConnectionString)
            If MenuOptions Is Nothing OrElse MenuOptions.Rows.Count = 0 Then Return 0
            Dim sbSQL As New StringBuilder()
            Dim drsMenu As DataRow() = MenuOptions.Select(String.Format("menu_PRCCodigo = '{0}' ", "CancelaNET"))
            If drsMenu IsNot Nothing AndAlso drsMenu.Length > 0 Then
                Dim TypeName As String
                For Each dr As DataRow In drsMenu
                    ' Rows whose type code CategoryName does not recognise get an empty name and
                    ' add nothing to the batch.
                    TypeName = CategoryName(dr(Cat_OpcionesMenu.img_MNUTipoOpcion).ToString)
                    If Not String.IsNullOrEmpty(TypeName) Then
                        sbSQL.AppendFormat(CONST_SQL_ADD_MENU_OPCION_IDIOMA,
                               TypeName, dr(Cat_Ribbonconfiguration.rbc_RBCId), MenuOptionIDOption.Caption, IdIdioma)
                    End If
                Next
                ' The batch runs only when at least one statement was appended; otherwise 0 is
                ' returned.
                If Not String.IsNullOrEmpty(sbSQL.ToString) Then
                    Return CShort(SqlHelper.ExecuteNonQuery(sbSQL.ToString, CONFIG.EstuderConnectionString))
                End If
            End If
            Return 0
        Catch ex As Exception
            Throw New Exception(String.Format("Error FixMenu: {0}", ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Maps a menu type code to its Spanish window-type name, and returns an empty string for any
    ''' other code.
    ''' </summary>
    Private Function CategoryName(ByVal CategoryId As String) As String
        Select Case CategoryId
            Case CODIGO_CATALOGO
                Return CONST_WIN_CATALOGO_ES
            Case CONST_NAME_CAT_VACIO
                Return CONST_WIN_CATALOGO_VACIO_ES
            Case CONST_NAME_PRO_EDIT
                Return CONST_WIN_PROCESO_EDITABLE_ES
            Case CONST_NAME_TRANSACCION
                Return CONST_WIN_TRANSACCION_ES
            Case Else
                Return String.Empty
        End Select
    End Function
End Class
End Namespace
