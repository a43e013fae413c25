' Sets up the ValidaNet module on first and later runs: it opens shared connections, changes
' tables, seeds default data, builds the menu and ribbon, installs the OpenSSL prerequisites and
' registers an internal validation procedure. It also hands the host base class this module's
' name, description, icon and book structures. ExecuteAssemblyBookStructure runs everything in a
' fixed order inside one Try and commits only after the last step. Any error is wrapped with the
' failing step's name, rolled back and rethrown. Most steps first check whether their rows,
' columns or files already exist, so repeated runs add nothing twice.
#Region " Imports "

Imports System.Text
Imports DevExpress.XtraSplashScreen
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.DataLayer
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports LORVAVEX.PROCNASA.DataAccess

#End Region

''' <summary>
''' Overrides the base-class members that describe the ValidaNet module and install its data, menus,
''' ribbon and prerequisites.
''' </summary>
Public Class CLS_ChkValidaNet
    Inherits CoreFoundation.eBOOK.BusinessLayer.CLS_AssemblyStructure

    ''' <summary>
    ''' Used as ProgramCode for every menu and ribbon row and passed to each book-structure getter
    ''' and to the digitiser. RepairMenu and the ribbon filter spell 'ValidaNet' as literals, so
    ''' renaming this constant does not change them.
    ''' </summary>
    Private Const _AssemblyName As String = "ValidaNet"
    Private Const _AssemblyDescription As String = "Valida, Mide y Controla tus Facturas Recibidas."

    ''' <summary>
    ''' Every menu option of type EXE launches this file. RepairMenu writes the same name as a
    ''' literal, so the two must be kept equal.
    ''' </summary>
    Private Const mDefaultValidaNETExe As String = "ValidaNET.exe"

    ''' <summary>
    ''' Both installer names are plain file names, so IO.File.Exists and Process resolve them
    ''' against the process's current directory.
    ''' </summary>
    Private Const CppInstaller As String = "vcredist_x86.exe"
    Private Const OpenSSLInstaller As String = "Win32OpenSSL_Light-0_9_8i.exe"
    ''' <summary>
    ''' The existence of this one file is the only test of whether the prerequisites are installed.
    ''' If it exists, neither installer runs.
    ''' </summary>
    Private Const OpenSSLExecutablePath As String = "C:\OpenSSL\bin\openssl.exe"

    ''' <summary>
    ''' Passed by name to InstallBackgroundImage during set-up.
    ''' </summary>
    Private Const ValidaNetDefaultImageFile As String = "FondoValidaNet.jpg"

    ''' <summary>
    ''' Runs the whole module set-up as one unit of work. Each step is reached only if every earlier
    ''' one succeeded, and the commit on the last line is the only place the work is kept.
    ''' </summary>
    Public Overrides Function ExecuteAssemblyBookStructure() As Integer
        Dim cnn As PROCNASA.Clases.CLS_CHKConnections
        Try
            cnn = New PROCNASA.Clases.CLS_CHKConnections
            cnn.StartConnectionsAndTransactions()
            ' Reflection checks every public property of the connection object. If all are
            ' Nothing, no connection was opened, and Exit Try jumps to Finally, so no step runs,
            ' nothing is committed or rolled back and no error is raised.
            If cnn.GetType.GetProperties.All(Function(p) p.GetValue(cnn) Is Nothing) Then Exit Try
            ' The connection object is stored on SqlHelper before any other step. The rollback
            ' check in the Catch reads this same property back.
            SqlHelper.CHKConnections = cnn

            ' Makes sure dbCONFIG99 has its BackupFrecuency column before the base-class set-up
            ' and the module steps run.
            RequiredColumns()


            ' The base-class book set-up runs after the configuration column is ensured and before
            ' the ValidaNet-specific table changes and catalogue checks below.
            MyBase.ExecuteAssemblyBookStructure()
            VerifyDataBase()

            'Certificados de prueba
            Dim ctrl As New CLS_CertificadoBAL
            ' The table alterations on these lines are grouped before the default-data checks for
            ' countries, currency, document types, mail templates and clients.
            ctrl.AlterTableCertificateTable()
            Dim BalTipoComprobante As New CLS_TipoComprobanteBAL
            BalTipoComprobante.AlterTableFieldReport()
            Dim BalPrintTemplate As New CLS_PrintTemplateBAL
            BalPrintTemplate.AlterTableFieldTemplate()

            CLS_QRCodeBAL.AlterTableFieldQRCode()

            Dim dao As New CLS_ReceivedComprobanteDAO
            dao.AlterTableFieldFolioNumber()
            'Agrega todos los paises y estados que existen del SAT como un CampoMemo2
            CoreFoundation.eBOOK.BusinessLayer.DefaultBooks.Country.VerifyCountryData()

            'Moneda si ya no ha sido creado
            CoreFoundation.eBOOK.BusinessLayer.DefaultBooks.CLS_Currency.VerifyData()

            'Agrega los tipos de comprobantes por default que ya son catalogos
            BalTipoComprobante.VerifyDefaultCFDTypes()

            'plantillas de email por default
            Call CLS_MailTemplateBAL.VerifyDefaultTemplatesCfg()

            CLS_ClienteBAL.VerifyDefaultClients()

            'Verifica que existe el proveedor que contiene los certificados para el TimbradoParcial 
            Dim DefSupplierBAL As CoreFoundation.eBOOK.BusinessLayer.DefaultBooks.CLS_SupplierBAL = New CoreFoundation.eBOOK.BusinessLayer.DefaultBooks.CLS_SupplierBAL()
            Dim Integrador As CLS_IntegradorConfigInfo = DefSupplierBAL.GetOrCreateDefaultIntegrador()

            'Valida que existan los SP de Adhoc y de CFDI
            Dim BasicReportsBAL As New CLS_BasicReportsBAL
            BasicReportsBAL.VerifyGetCFDIProcedure()
            Call BasicReportsBAL.VerifyGetCFDIRecibidoProcedure()

            Dim QRCodeBAL As New CLS_QRCodeBAL()
            QRCodeBAL.VerifyQRCodeProcedure()

            Dim ReceivedComprobanteBAL As New CLS_ReceivedComprobanteBAL
            ReceivedComprobanteBAL.VerifyReceivedCFDRows(True)
            ReceivedComprobanteBAL.CreateRecividasDatosExtraView()
            ReceivedComprobanteBAL.Addcolumns()
            ReceivedComprobanteBAL.VerifySerieRECPAG() 'ventana de reportes

            ' The menu must run before the ribbon. The four labels the ribbon looks up match the
            ' options VerifyValidaNetMenu creates under "Diaria", and a missing label makes the
            ' ribbon step throw.
            VerifyValidaNetMenu()
            VerifyValidaNetRibbon()

            ' Runs the two installers only when openssl.exe is absent. A missing installer file
            ' raises here and rolls back the whole set-up.
            InstallOpenSSLLibrary()

            Dim bal_CLS As New CoreFoundation.Estuder.BusinessLayer.CLS_ClientConfiguration
            bal_CLS.InstallBackgroundImage(ValidaNetDefaultImageFile)

            Dim PermissionBAL As New CLS_PermissionBAL
            PermissionBAL.VerifyValidaNETPermissions()

            'DIGITALIZADOR
            Dim Digitalizador As New CLS_Digitalizador(_AssemblyName)
            ' The digitiser receives this module's name and runs its own structure set-up inside
            ' the same transaction.
            Digitalizador.ExecuteAssemblyBookStructure()
            ReceivedComprobanteBAL.VerificaCicloDeFirmas()

            Dim BalPago As New CoreFoundation.eBOOK.BusinessLayer.Facturak.CLS_CuentaPagoBAL
            BalPago.GetDefaultData()

            'semáforo de pago
            Dim estatuspagadoBal As New ClS_EstatusPagadoBAL
            estatuspagadoBal.InstallDefaultValues()


            ' Registers the "MetodoDePago" validation procedure once. Any error inside ValInterna
            ' stays inside ValInterna and does not reach this method's Catch.
            ValInterna()

            Dim balDoc As New CLS_DigitalDocumentsBAL
            balDoc.CreatefGetNumericValueString()

            'configuracion del formulario ventana de reportes
            Dim balControlesReportes As New CLS_Configurar_Formulario_BAL
            balControlesReportes.InstallDefaultValues()

            Dim bal_ComprBAL As New CLS_ComprobanteBAL

            Dim val As Integer = balControlesReportes.ValidarTipoBusquedaDefaultRecibidos ' valida que el tipo de busqueda default esta dado de alta
            'la siguiente validacion crea todos los reportes de pagos recibidos

            ' Verifica los 2 reportes necesarios para hacer las operaciones de pp 
            Dim RecPagBalReportes As New Complementos.CLS_RecepcionPagosBAL()

            ' Two separate instances of the same payment-reception class handle the
            ' received-payment reports and their subset.
            RecPagBalReportes.GetReportePAGRec()
            Dim Balbitacora As New Complementos.CLS_RecepcionPagosBAL
            Balbitacora.RepSubPagosRecibidos()
            Balbitacora.RepSubFacPagosRecibidos()
            Dim subsetinf As CLS_SubsetInfo = Balbitacora.GetOrCreateSubsetPagosRecibidos()
            ' The subset's Id is read directly, so a Nothing result from
            ' GetOrCreateSubsetPagosRecibidos raises and rolls back the whole run.
            Balbitacora.AddBotonesVisualesToSubsetPagosRecibidos(subsetinf.Id)

            Call CLS_ReceivedComprobanteBAL.VerifyMailTemplate()

            '13/01/2021
            Dim OperacionBal As New CLS_OperacionBAL()
            OperacionBal.AlterFieldClaveProductoToPrefacturas()

            ' The only commit. Every step above shares this unit of work, so a failure in any of
            ' them leaves nothing applied.
            cnn.CloseWithCommit()
        Catch ex As Exception

            ' Rolls back only when the shared connection was stored and the local object exists.
            ' If the constructor itself failed, cnn is Nothing and there is nothing to undo.
            If SqlHelper.CHKConnections IsNot Nothing AndAlso cnn IsNot Nothing Then cnn.CloseWithRollBack()

            ' The error is written to the console and rethrown with this method's name as a
            ' prefix. Only the message text is carried into the new exception.
            Dim msg As String = String.Format("CLS_ChkValidaNet.ExecuteAssemblyBookStructure: {0}", ex.Message)
            Console.WriteLine(msg)
            Throw New Exception(msg)
        Finally
            ' Runs after success, after the early Exit Try and after an error, so a visible splash
            ' form is always closed when set-up ends.
            If SplashScreenManager.Default IsNot Nothing AndAlso SplashScreenManager.Default.IsSplashFormVisible Then
                SplashScreenManager.CloseForm()
            End If
        End Try
    End Function

    Public Overrides Function GetAssemblyDescription() As String
        Return _AssemblyDescription
    End Function

    Public Overrides Function GetAssemblyName() As String
        Return _AssemblyName
    End Function

    Public Overrides Function GetAssemblyIcon() As System.Drawing.Image
        Return My.Resources.validanet_02
    End Function

    Public Overrides Function GetAssemblyUrl() As String
        Return "http://www.invoicecheck.example"
    End Function

    ''' <summary>
    ''' Builds the list of book structures this module needs, one per business class, in a fixed
    ''' order: 38 entries in all. Any failure is rethrown with a prefix, and no partial list is
    ''' returned.
    ''' </summary>
    Public Overrides Function GetDefaultBookStruct() As List(Of CoreFoundation.eBOOK.BusinessLayer.CLS_BookStructure)
        Dim Estructuras As New List(Of CoreFoundation.eBOOK.BusinessLayer.CLS_BookStructure)
        Try
            Dim CompaniaBAL As New CoreFoundation.eBOOK.BusinessLayer.DefaultBooks.CLS_CompaniaBAL
            Estructuras.Add(CompaniaBAL.GetCompanyInfoBookStructure(_AssemblyName))

            Dim TipoComprobanteBAL As New CLS_TipoComprobanteBAL
            ' The document-type structure, and the payment-form and payment-method catalogues
            ' below, are requested without the module name. The other entries pass _AssemblyName.
            Estructuras.Add(TipoComprobanteBAL.GetTipoOperacionBookStructure())

            Dim SucursalBAL As New Facturak.BusinessLayer.CLS_SucursalBAL
            Estructuras.Add(SucursalBAL.GetSucursalesBookStructure(_AssemblyName))

            Dim CertificadoBAL As New CLS_CertificadoBAL
            Estructuras.Add(CertificadoBAL.GetCertificateBookStructure(_AssemblyName))

            Dim SerieBAL As New Facturak.BusinessLayer.CLS_SerieBAL
            Estructuras.Add(SerieBAL.GetSeriesBookStructure(_AssemblyName))

            Dim MailTemplateBAL As New CLS_MailTemplateBAL
            Estructuras.Add(MailTemplateBAL.GetEmailBookStructure(_AssemblyName))

            Dim ProductoBAL As New CLS_ProductoBAL
            Estructuras.Add(ProductoBAL.GetProductsBookStructure(_AssemblyName))

            Estructuras.Add(New CLS_CatalogosBAL().GetFormaPagoBookStructure())
            Estructuras.Add(New CLS_CatalogosBAL().GetMetodoPagoBookStructure())

            Dim PrintTemplateBAL As New CLS_PrintTemplateBAL
            Estructuras.Add(PrintTemplateBAL.GetPrintTemplatesBookStructure(_AssemblyName))

            Dim PrintRuleBAL As New CLS_PrintRuleBAL
            Estructuras.Add(PrintRuleBAL.GetPrintRulesBookStructure(_AssemblyName))

            Dim ConfiguracionBAL As New CLS_ConfiguracionBAL
            Estructuras.Add(ConfiguracionBAL.GetBookStructure(_AssemblyName))

            Dim GeneralConfigBAL As New Facturak.BusinessLayer.CLS_GeneralConfigBAL
            Estructuras.Add(GeneralConfigBAL.GetBookStructure(_AssemblyName))

            Dim QRCodeBAL As New CLS_QRCodeBAL
            Estructuras.Add(QRCodeBAL.GetBookStructure(_AssemblyName))

            Dim CountryBAL As New CoreFoundation.eBOOK.BusinessLayer.DefaultBooks.Country
            Estructuras.Add(CountryBAL.GetBookStructure(_AssemblyName))

            Dim StateBAL As New CoreFoundation.eBOOK.BusinessLayer.DefaultBooks.State
            Estructuras.Add(StateBAL.GetBookStructure(_AssemblyName))

            Dim CurrencyBAL As New CoreFoundation.eBOOK.BusinessLayer.DefaultBooks.CLS_Currency
            Estructuras.Add(CurrencyBAL.GetBookStructure(_AssemblyName))

            Dim ClientBAL As New CoreFoundation.eBOOK.BusinessLayer.DefaultBooks.Client
            Estructuras.Add(ClientBAL.GetClientsBookStructure(_AssemblyName))

            Dim ProductBAL As New CoreFoundation.eBOOK.BusinessLayer.DefaultBooks.CLS_ProductBAL
            Estructuras.Add(ProductBAL.GetBookStructure(_AssemblyName))

            Dim SupplierBAL As New CoreFoundation.eBOOK.BusinessLayer.DefaultBooks.CLS_SupplierBAL
            Estructuras.Add(SupplierBAL.GetBookStructure(_AssemblyName))

            ' A second supplier instance supplies the separate structure for supplier users, next
            ' to the supplier structure above.
            Dim SupplierUsersBAL As New CoreFoundation.eBOOK.BusinessLayer.DefaultBooks.CLS_SupplierBAL
            Estructuras.Add(SupplierUsersBAL.GetBookStructureSupplierUsers(_AssemblyName))

            Dim InterfaseBetaBAL As New Facturak.BusinessLayer.Interfaces.CLS_InterfaseBetaConfigBAL
            Estructuras.Add(InterfaseBetaBAL.GetBookStructure(_AssemblyName))

            Dim RequestTemplateBAL As New Facturak.BusinessLayer.CLS_RequestTemplateBAL
            Estructuras.Add(RequestTemplateBAL.GetBookStructure(_AssemblyName))

            Estructuras.Add(New CoreFoundation.eBOOK.BusinessLayer.Facturak.CLS_CuentaPagoBAL().GetBookStructure(_AssemblyName))

            Dim BitacoraCFDIBAL As New Facturak.BusinessLayer.Clientes.ValroNor.CLS_Bitacora_CFDI_BAL
            Estructuras.Add(BitacoraCFDIBAL.GetBookStructure(_AssemblyName))

            Dim EstatusPagadoBAL As New ClS_EstatusPagadoBAL
            Estructuras.Add(EstatusPagadoBAL.GetEstatusPagadoBookStructure(_AssemblyName))

            Dim HistorialEstatusPagadoBAL As New CLS_HistorialEstatusPagadoBAL
            Estructuras.Add(HistorialEstatusPagadoBAL.GetBookStructure(_AssemblyName))

            Dim ConfFormularioBAL As New CLS_Configurar_Formulario_BAL
            Estructuras.Add(ConfFormularioBAL.GetConf_FormularioBookStructure(_AssemblyName))

            Dim RecepcionPagosBAL As New Complementos.CLS_RecepcionPagosBAL
            ' One payment-reception instance contributes six consecutive structures, each from a
            ' different getter.
            Estructuras.Add(RecepcionPagosBAL.GetBookStructure(_AssemblyName))
            Estructuras.Add(RecepcionPagosBAL.GetBookStructure2(_AssemblyName))
            Estructuras.Add(RecepcionPagosBAL.GetBookStructure3(_AssemblyName))
            Estructuras.Add(RecepcionPagosBAL.GetBookStructure4(_AssemblyName))
            Estructuras.Add(RecepcionPagosBAL.GetBookStructure5(_AssemblyName))
            Estructuras.Add(RecepcionPagosBAL.GetBookStructure6(_AssemblyName))

            Dim UsuarioAgrupacionBAL As New Facturak.BusinessLayer.CLS_UsuarioAgrupacion_BAL
            Estructuras.Add(UsuarioAgrupacionBAL.GetBookStructure(_AssemblyName))

            Dim RetencionesLocalesBAL As New Complementos.CLS_RetencionesLocalesBAL
            Estructuras.Add(RetencionesLocalesBAL.GetBookStructure(_AssemblyName))

            Dim ImpuestosLocalesBAL As New Complementos.CLS_ImpuestosLocalesBAL
            Estructuras.Add(ImpuestosLocalesBAL.GetBookStructure(_AssemblyName))

            Dim TrasladosLocalesBAL As New Complementos.CLS_TrasladosLocalesBAL
            Estructuras.Add(TrasladosLocalesBAL.GetBookStructure(_AssemblyName))

            Return Estructuras
        Catch ex As Exception
            Dim msg As String = String.Format("eFacturak.GetDefaultBookStruct: {0}", ex.Message)
            Console.WriteLine(msg)
            Throw New Exception(msg)
        End Try
    End Function

    ''' <summary>
    ''' Creates the ValidaNet ribbon tree once: a parent, one "Operación Diaria" child, and four
    ''' menu options under that child. If any matching row already exists, the whole block is
    ''' skipped.
    ''' </summary>
    Private Sub VerifyValidaNetRibbon()

        Dim bal As New CoreFoundation.Estuder.BusinessLayer.CLS_RibbonConfiguration
        ' The table is read before the Try, so a failure while loading it surfaces without the
        ' "VerifyValidaNetRibbon" prefix.
        Dim DT As DataTable = bal.GetSimpleTable()

        Try

            ' A row whose Description or ProgramCode is 'ValidaNet' counts as an existing ribbon.
            ' One match is enough to skip creation.
            Dim Rows As Array = DT.Select("Description = 'ValidaNet' or ProgramCode = 'ValidaNet'")
            Dim newInfo As CoreFoundation.Estuder.EntityObjects.CLS_RibbonConfigurationInfo
            Dim Id As Integer
            If Rows.Length <= 0 Then

                newInfo = New CoreFoundation.Estuder.EntityObjects.CLS_RibbonConfigurationInfo

                With newInfo
                    .Descripcion = "validaNet"
                    .ParentId = 0
                    .Order = 0
                    .ItemType = CoreFoundation.Estuder.BusinessLayer.CLS_RibbonConfiguration.RibbonConfigurationItemType.Parent
                    .ProgramCode = _AssemblyName
                End With

                ' InsertParent returns the new row's id, which becomes the ParentId of the
                ' "Operación Diaria" child.
                Id = bal.InsertParent(newInfo)

                newInfo = New CoreFoundation.Estuder.EntityObjects.CLS_RibbonConfigurationInfo

                With newInfo
                    .Descripcion = "Operación Diaria"
                    .ParentId = Id
                    .Order = 0
                    .ItemType = CoreFoundation.Estuder.BusinessLayer.CLS_RibbonConfiguration.RibbonConfigurationItemType.Child
                    .ProgramCode = _AssemblyName
                End With

                ' The child is also inserted through InsertParent so that its id comes back. From
                ' here on, Id refers to the child, and the menu options hang under it rather than
                ' under the top parent.
                Id = bal.InsertParent(newInfo)
                ' These labels must match the labels created in VerifyValidaNetMenu, including the
                ' trailing dot in "Proveedores.". Otherwise the lookup below finds no row.
                Dim OpcionesMenu As List(Of String) = New List(Of String)()
                OpcionesMenu.Add("Proveedores.") 'Integradores
                OpcionesMenu.Add("Importación de Facturas") 'Importacion
                OpcionesMenu.Add("Facturas Recibidas")
                OpcionesMenu.Add("Descarga de certificados") 'certificado

                ' Loaded once before the loop and filtered per label, instead of queried once per
                ' option.
                Dim TableOpcionesMenu = bal.GetOptionMenu()

                For Each OpcionMenu As String In OpcionesMenu
                    'Insert Child Integradores, Certificados, Importar Facturas, Facturas recibidas
                    newInfo = New CoreFoundation.Estuder.EntityObjects.CLS_RibbonConfigurationInfo

                    ' GetValue(0) throws when no option has this label, and the catch below then
                    ' rethrows it. Columns 0 and 1 are read as the option id and name.
                    Dim Rows2 As DataRow = TableOpcionesMenu.Select(String.Format("Opcion = '{0}'", OpcionMenu)).GetValue(0)
                    Dim menuId As Integer
                    Dim menuName As String
                    menuId = CInt(Rows2(0))
                    menuName = CStr(Rows2(1))

                    With newInfo
                        ' The ribbon text comes from the menu table's name column, not from the
                        ' label used to find the row.
                        .Descripcion = menuName
                        .ItemType = CoreFoundation.Estuder.BusinessLayer.CLS_RibbonConfiguration.RibbonConfigurationItemType.MenuOption
                        .MenuOptionId = menuId
                        .Order = 0
                        .ParentId = Id
                        .ProgramCode = _AssemblyName
                    End With

                    ' Each option is inserted as a child of "Operación Diaria" with Order 0, so
                    ' all four share the same order value.
                    bal.InsertChild(newInfo)
                Next
            End If
        Catch ex As Exception
            ' Errors are rethrown so the caller rolls back the whole set-up. Once the parent row
            ' is stored, the check above skips the whole block on later runs, so the ribbon must
            ' not be committed partially.
            Throw New Exception(String.Format("VerifyValidaNetRibbon: {0}", ex.Message))
        End Try
    End Sub

    'METODO QUE SE ENCARGA DE VERIFICAR QUE EXISTA LA COLUMNA BackupFrecuency DE LA TABLA dbCONFIG99
    Private Sub RequiredColumns()
        Try
            ' The NOT EXISTS guard makes the statement safe to repeat. Because the column is NOT
            ' NULL with DEFAULT(1), SQL Server fills existing rows with 1 when it is added.
            Dim strSQL As Object = "IF NOT EXISTS(SELECT 1 FROM sys.columns WHERE Name = N'BackupFrecuency' AND Object_ID = Object_ID(N'dbCONFIG99')) BEGIN ALTER TABLE[dbCONFIG99] ADD[BackupFrecuency] INT NOT NULL DEFAULT(1) END"
            ' Runs against the Estuder connection string, not the system one used by the
            ' column-widening steps further down.
            SqlHelper.ExecuteNonQuery(strSQL, PROCNASA.[GLOBAL].CONFIG.EstuderConnectionString)
        Catch ex As Exception
            Throw New Exception(String.Format("RequiredColumns: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Builds the ValidaNet menu tree the first time, when there is no top-level item with this
    ''' ProgramCode. On every run it then applies the repair and column-widening steps.
    ''' </summary>
    Private Sub VerifyValidaNetMenu()
        Dim bal As CoreFoundation.Estuder.BusinessLayer.CLS_MENU

        Try
            Dim i As CoreFoundation.Estuder.EntityObjects.CLS_MenuInfo = New CoreFoundation.Estuder.EntityObjects.CLS_MenuInfo

            Dim List As List(Of CoreFoundation.Estuder.EntityObjects.CLS_MenuInfo)

            i.ProgramCode = _AssemblyName
            i.ParentId = 0

            bal = New CoreFoundation.Estuder.BusinessLayer.CLS_MENU
            ' Looks only for a root item: ProgramCode equal to the module name and ParentId 0.
            List = bal.FindBy(i)

            ' A Nothing or empty result both mean no root exists. Any existing root skips the
            ' whole tree, so options added to this code later never reach databases that already
            ' have the menu.
            If List Is Nothing OrElse List.Count = 0 Then

                ' The root item's id is the parent of the "Configuración", "Operacion", "Reportes"
                ' and "Procesos" groups created below.
                Dim Id As Integer = bal.CreateMenuItem(0, _AssemblyName, "", _AssemblyName)
                Dim book_BalBook As New CoreFoundation.eBOOK.BusinessLayer.CLS_Book
                Dim BalReporte As New CoreFoundation.eBOOK.BusinessLayer.CLS_ReportBAL

                ' =======================================
                ' = Configuración del Sistema.          =
                ' =======================================
                Dim ConfigurationId As Integer = bal.CreateMenuItem(Id, "Configuración", "", _AssemblyName)

                'INICIALIZACIÓN DEL SISTEMA
                Dim InitializeSystemId As Integer = bal.CreateMenuItem(ConfigurationId, "Inicializa el sistema", "", _AssemblyName)

                ' Wizard de configuración.
                Dim OptionId As Integer = bal.CreateMenuOption(InitializeSystemId,
                                                               "Asistente de Configuracion General", "", "EXE", String.Format("{0}", mDefaultValidaNETExe), "&USR &PASS ACI",
                                                               LORVAVEX.PROCNASA.BusinessLayer.CLS_Image.ConvertImageToByteArray(My.Resources.Configuration_Wizard,
                                                                                                                           System.Drawing.Imaging.ImageFormat.Png), "", _AssemblyName, "")


                ' Datos de la Empresa
                OptionId = bal.CreateMenuOption(InitializeSystemId, "Datos de la Empresa", "", "EXE", String.Format("{0}", mDefaultValidaNETExe),
                                                "&USR &PASS AA",
                                                LORVAVEX.PROCNASA.BusinessLayer.CLS_Image.ConvertImageToByteArray(My.Resources.Company,
                                                                                                           System.Drawing.Imaging.ImageFormat.Png), "", _AssemblyName, "")

                ' "Basica" and "Avanzada" sit under "Configuración" beside "Inicializa el
                ' sistema". Each option passes the exe name and a parameter string of user,
                ' password and an option code.
                Dim BasicId As Integer = bal.CreateMenuItem(ConfigurationId, "Basica", "", _AssemblyName)
                ' The code AAK1 matches what RepairMenu rewrites older AAK rows to, so new and
                ' repaired menus agree.
                OptionId = bal.CreateMenuOption(BasicId, "Configuracion General", "", "EXE", String.Format("{0}", mDefaultValidaNETExe), "&USR &PASS AAK1",
                                                LORVAVEX.PROCNASA.BusinessLayer.CLS_Image.ConvertImageToByteArray(My.Resources.Configuration_Wizard,
                                                                                                            System.Drawing.Imaging.ImageFormat.Png), "", _AssemblyName, "")

                ' Datos de la Empresa
                OptionId = bal.CreateMenuOption(BasicId, "Datos de la Empresa", "", "EXE", String.Format("{0}", mDefaultValidaNETExe), "&USR &PASS AA",
                                                LORVAVEX.PROCNASA.BusinessLayer.CLS_Image.ConvertImageToByteArray(My.Resources.Company,
                                                                                                            System.Drawing.Imaging.ImageFormat.Png), "", _AssemblyName, "")

                ' Plantillas de Email
                OptionId = bal.CreateMenuOption(BasicId, "Plantillas de Email", "", "EXE", String.Format("{0}", mDefaultValidaNETExe), "&USR &PASS AF",
                                                LORVAVEX.PROCNASA.BusinessLayer.CLS_Image.ConvertImageToByteArray(My.Resources.email_templates,
                                                                                                            System.Drawing.Imaging.ImageFormat.Png), "", _AssemblyName, "")

                ' Plantillas de Impresion
                OptionId = bal.CreateMenuOption(BasicId, "Formatos de Impresión", "", "EXE", String.Format("{0}", mDefaultValidaNETExe), "&USR &PASS AG",
                                                LORVAVEX.PROCNASA.BusinessLayer.CLS_Image.ConvertImageToByteArray(My.Resources.Print_Formats,
                                                                                                            System.Drawing.Imaging.ImageFormat.Png), "", _AssemblyName, "")

                'conf. ventana facturas recibidas
                OptionId = bal.CreateMenuOption(BasicId, "Conf. Ventana Facturas Recibidas", "", "EXE", String.Format("{0}", mDefaultValidaNETExe), "&USR &PASS CFR",
                                                LORVAVEX.PROCNASA.BusinessLayer.CLS_Image.ConvertImageToByteArray(My.Resources.Window_Configuration,
                                                                                                            System.Drawing.Imaging.ImageFormat.Png), "", _AssemblyName, "")

                Dim AdvanceId As Integer = bal.CreateMenuItem(ConfigurationId, "Avanzada", "", _AssemblyName)
                OptionId = bal.CreateMenuOption(AdvanceId, "Reglas de impresión", "", "EXE", String.Format("{0}", mDefaultValidaNETExe), "&USR &PASS AAJ",
                                                LORVAVEX.PROCNASA.BusinessLayer.CLS_Image.ConvertImageToByteArray(My.Resources.Print_Formats,
                                                                                                            System.Drawing.Imaging.ImageFormat.Png), "", _AssemblyName, "")

                ' =======================================
                ' = Operación Diaria                    =
                ' = CDA = Descarga de Facturas XML.    =
                ' =======================================
                Dim OperationDailyId As Integer = bal.CreateMenuItem(Id, "Operacion", "", _AssemblyName)
                Dim IntegradorConfigsBaL As New CoreFoundation.eBOOK.BusinessLayer.InternalBooks.CLS_IntegradorConfigBAL
                ' The integrator id is looked up by its code and becomes the target of the
                ' "Proveedores." option.
                Dim Integradorid As Integer = IntegradorConfigsBaL.GetId("eIntegradorProveedores")
                Dim DailyOperationsId As Integer = bal.CreateMenuItem(OperationDailyId, "Diaria", "", _AssemblyName)
                ' Uses the shorter form of CreateMenuOption, which takes the integrator id in
                ' place of a file name and parameter string.
                OptionId = bal.CreateMenuOption(DailyOperationsId, "Proveedores.", "", "INTEGRADOR", Integradorid,
                                                                LORVAVEX.PROCNASA.BusinessLayer.CLS_Image.ConvertImageToByteArray(My.Resources.Suppliers,
                                                                                                                            System.Drawing.Imaging.ImageFormat.Png), "", _AssemblyName, "")

                ' Descarga de Facturas
                OptionId = bal.CreateMenuOption(DailyOperationsId, "Importación de Facturas", "", "EXE", String.Format("{0}", mDefaultValidaNETExe), "&USR &PASS CDA 1",
                                                LORVAVEX.PROCNASA.BusinessLayer.CLS_Image.ConvertImageToByteArray(My.Resources.document_import,
                                                                                                            System.Drawing.Imaging.ImageFormat.Png), "", _AssemblyName, "")

                ' Facturas Recibidas
                OptionId = bal.CreateMenuOption(DailyOperationsId, "Facturas Recibidas", "", "EXE", String.Format("{0}", mDefaultValidaNETExe), "&USR &PASS CEA",
                                                LORVAVEX.PROCNASA.BusinessLayer.CLS_Image.ConvertImageToByteArray(My.Resources.folder_documents,
                                                                                                            System.Drawing.Imaging.ImageFormat.Png), "", _AssemblyName, "")


                ' Descarga de Certificados.
                OptionId = bal.CreateMenuOption(DailyOperationsId, "Descarga de certificados", "", "EXE", String.Format("{0}", mDefaultValidaNETExe), "&USR &PASS DH",
                                                LORVAVEX.PROCNASA.BusinessLayer.CLS_Image.ConvertImageToByteArray(My.Resources.Download_certificates, System.Drawing.Imaging.ImageFormat.Png), "", _AssemblyName, "")

                ' =======================================
                ' = 6. Reportes.                        =
                ' =======================================
                Dim ReportsId As Integer = bal.CreateMenuItem(Id, "Reportes", "", _AssemblyName)

                ' Reportes
                OptionId = bal.CreateMenuOption(ReportsId, "Importaciones Realizadas", "", "REPORTE", BalReporte.GetId("ReporteDeImportacion"),
                                                LORVAVEX.PROCNASA.BusinessLayer.CLS_Image.ConvertImageToByteArray(My.Resources.document_import,
                                                                                                            System.Drawing.Imaging.ImageFormat.Png), "", _AssemblyName, "")

                ' =======================================
                ' = 7. Procesos.                        =
                ' = DCV = Verificación de tablas.       =
                ' =======================================
                Dim ProcessesId As Integer = bal.CreateMenuItem(Id, "Procesos", "", _AssemblyName)

                ' The code DCV matches what RepairMenu rewrites older DC rows to.
                OptionId = bal.CreateMenuOption(ProcessesId, "Verificación de tablas", "", "EXE", String.Format("{0}", mDefaultValidaNETExe), "&USR &PASS DCV",
                                                LORVAVEX.PROCNASA.BusinessLayer.CLS_Image.ConvertImageToByteArray(My.Resources.Verification, System.Drawing.Imaging.ImageFormat.Png), "", _AssemblyName, "")
            End If

            ' These three steps run on every call, whether or not the tree was just created, so
            ' existing installs are brought in line too.
            RepairMenu()
            UpdateFieldProductKey()
            UpdateFieldPaymentConditionsToPrefactures()

        Catch ex As Exception
            Dim msg As String = String.Format("CLS_ChkValidaNet.VerifyFacturakMenu: {0}", ex.Message)
            Console.WriteLine(msg)
            Throw New Exception(msg)
        End Try
    End Sub

    ''' <summary>
    ''' Sends one batch of updates to dbDBFILE01 in a single call. Each WHERE clause matches only
    ''' the old or wrong value, so once the rows are repaired, repeated runs change nothing.
    ''' </summary>
    Private Sub RepairMenu()
        Try
            Dim statements As New StringBuilder

            Dim BalReporte As CoreFoundation.eBOOK.BusinessLayer.CLS_ReportBAL = New CoreFoundation.eBOOK.BusinessLayer.CLS_ReportBAL
            ' GetReport's result is read directly. When the report exists, its Id links the report
            ' menu rows.
            Dim ReportId = BalReporte.GetReport("ReporteDeImportacion").Id

            If ReportId > 0 Then
                ' Example: with report Id 57, rows of type 3 for ReporteDeImportacion that still
                ' hold 0 are set to 57. Rows already linked are left alone.
                statements.AppendLine(String.Format("UPDATE dbDBFILE01 SET DESCLG01={0} WHERE TIPO01=3 AND DESCCT01='ReporteDeImportacion' AND DESCLG01=0", ReportId))
            End If

            ' Points every type-1 option of the module at the ValidaNET executable, whatever file
            ' it named before.
            statements.AppendLine("update dbDBFILE01 set ARCHIVO01='ValidaNET.exe' where ProgramCode ='ValidaNet' AND TIPO01=1 AND ARCHIVO01<>'ValidaNET.exe'")

            'Cambio para descarga de certificados desde el sat
            statements.AppendLine("update dbDBFILE01 set PARAM01='&USR &PASS AAK1' where ProgramCode ='ValidaNet' AND TIPO01=1 AND PARAM01='&USR &PASS AAK'")

            'descarga de conceptos de  de una factura recibida 
            statements.AppendLine("update dbDBFILE01 set PARAM01='&USR &PASS DCV' where ProgramCode ='ValidaNet' AND TIPO01=1 AND PARAM01='&USR &PASS DC'")


            'reparacion del menu para que apunte solameente a validanet
            statements.AppendLine("UPDATE [dbDBFILE01] SET ARCHIVO01 = 'ValidaNET.exe', ProgramCode = 'ValidaNET' WHERE PARAM01 = '&USR &PASS CEA' AND ARCHIVO01 = 'eFacturas.exe'")


            ' All statements go in one ExecuteNonQuery call on the Estuder connection, so a
            ' failing statement fails the whole RepairMenu step.
            SqlHelper.ExecuteNonQuery(statements.ToString, PROCNASA.[GLOBAL].CONFIG.EstuderConnectionString)
        Catch ex As Exception
            Throw New Exception(String.Format("RepairMenu: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Widens the Clave column of the product book's header table to NVARCHAR(100) when it is
    ''' narrower. It does nothing when the book has no header table.
    ''' </summary>
    Private Sub UpdateFieldProductKey()
        Try
            Dim Strsql As New Text.StringBuilder
            Dim BalMaestra As New CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA
            Dim TableName As String = BalMaestra.GetHeaderTableName("eProduct")

            If Not String.IsNullOrEmpty(TableName) Then
                ' COL_LENGTH returns bytes. NVARCHAR(50) reports 100 and gets widened, while
                ' NVARCHAR(100) reports 200 and is skipped, so a second run does nothing. A
                ' missing column yields NULL, the test is not true, and nothing is altered.
                Strsql.AppendFormat("IF COL_LENGTH('{0}','{1}') <= 100 ", TableName, "Clave")
                Strsql.AppendLine("BEGIN ")
                Strsql.AppendFormat("ALTER TABLE {0} ", TableName)
                Strsql.AppendFormat("ALTER COLUMN {0} NVARCHAR(100) ", "Clave")
                Strsql.AppendLine("END")
                ' Schema changes to book tables run on the system connection string, not the
                ' Estuder one.
                SqlHelper.ExecuteNonQuery(Strsql.ToString, PROCNASA.[GLOBAL].CONFIG.SystemConnectionString)
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("UpdateFieldProductKey: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Widens CondicionesPago in the header table of every series whose name contains "Recibidas".
    ''' Series without a book or header table are skipped.
    ''' </summary>
    Public Sub UpdateFieldPaymentConditionsToPrefactures()
        Try
            Dim BalLibro As New CoreFoundation.eBOOK.BusinessLayer.CLS_Book
            Dim bal As New Facturak.BusinessLayer.CLS_SerieBAL

            For Each serie As Facturak.CLS_SerieInfo In bal.GetSeries
                Dim l As CoreFoundation.eBOOK.EntityObjects.CLS_BookInfo = BalLibro.GetBook(serie.BookId)
                If l IsNot Nothing AndAlso Not String.IsNullOrEmpty(l.HeaderTableName) AndAlso serie IsNot Nothing Then
                    ' String.Contains is case-sensitive here, so a series named with lowercase
                    ' "recibidas" is not altered. If two series share one book, the second call
                    ' finds the column already wide and does nothing.
                    If serie.Serie.Contains("Recibidas") Then
                        Call AlterFieldPaymentConditions(l.HeaderTableName)
                    End If
                End If
            Next
        Catch ex As Exception
            Throw New Exception(String.Format("UpdateFieldPaymentConditionsToPrefactures: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' The parameter has no declared type, so it arrives as Object and is turned into text by
    ''' String.IsNullOrEmpty and AppendFormat.
    ''' </summary>
    Private Sub AlterFieldPaymentConditions(ByVal HeaderTableName)
        Try
            Dim Strsql As New Text.StringBuilder

            If Not String.IsNullOrEmpty(HeaderTableName) Then
                ' COL_LENGTH counts bytes. NVARCHAR(200) reports 400 and is widened to
                ' NVARCHAR(400), which reports 800 and is left alone on later runs. A missing
                ' column gives NULL and no change.
                Strsql.AppendFormat("IF COL_LENGTH('{0}','{1}') <= 400 ", HeaderTableName, "CondicionesPago")
                Strsql.AppendLine("BEGIN ")
                Strsql.AppendFormat("ALTER TABLE {0} ", HeaderTableName)
                Strsql.AppendFormat("ALTER COLUMN {0} NVARCHAR(400) ", "CondicionesPago")
                Strsql.AppendLine("END")
                SqlHelper.ExecuteNonQuery(Strsql.ToString, PROCNASA.[GLOBAL].CONFIG.SystemConnectionString)
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("AlterFieldPaymentConditions: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Instala las librerias de Open SSL
    ''' </summary>
    Private Shared Sub InstallOpenSSLLibrary()
        ' Errors from either installer arrive here already wrapped once, and are wrapped again
        ' with this method's prefix.
        Try
            If Not IO.File.Exists(OpenSSLExecutablePath) Then
                ' The C++ runtime installer runs first, and the OpenSSL installer starts only
                ' after it exits. Both get the /verysilent switch.
                Install(CppInstaller, "/verysilent")
                Install(OpenSSLInstaller, "/verysilent")
            End If
        Catch ex As Exception
            Dim msg As String = String.Format("CLS_eFacturacion.InstallOpenSSLLibrary: {0}", ex.Message)
            Console.WriteLine(msg)
            Throw New Exception(msg)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the installer and blocks until it exits. A missing installer file is raised as an
    ''' error instead of being skipped.
    ''' </summary>
    Private Shared Sub Install(ByVal InstallerFullPath As String, ByVal Parameters As String)
        Try
            If IO.File.Exists(InstallerFullPath) Then
                Using p As New Process
                    Dim info As New ProcessStartInfo(InstallerFullPath, Parameters)
                    p.StartInfo = info
                    p.Start()
                    ' Waiting keeps the installers in sequence and keeps set-up from going on
                    ' while an installer is still running.
                    p.WaitForExit()
                End Using
            Else
                Throw New Exception(String.Format("No fue posible encontrar el instalador del open SSL {0}", InstallerFullPath))
            End If
        Catch ex As Exception
            Dim msg As String = String.Format("CLS_eFacturacion.InstallerFullPath: {0}", ex.Message)
            Console.WriteLine(msg)
            Throw New Exception(msg)
        End Try
    End Sub
    ''' <summary>
    ''' metodo que se encarga de crear el que calcula el valor de iva, subtotal, descuento de los conceptos de una factura recibida
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ValInterna()
        ' Registers the "MetodoDePago" procedure under code "ValInterna" together with its @NUMDOC
        ' input and @VAL output parameters. Nothing happens if that name already exists.
        Try
            Dim BalMaestro As New CoreFoundation.eBOOK.BusinessLayer.InternalBooks.CLS_ProceduresDbBAL

            Dim BalParametros As New CoreFoundation.eBOOK.BusinessLayer.InternalBooks.CLS_ProgramParametersBAL

            Dim InfMaestro As New CoreFoundation.eBOOK.EntityObjects.InternalBooks.CLS_ProceduresDbInfo

            Dim ListParametros As New List(Of CoreFoundation.eBOOK.EntityObjects.InternalBooks.CLS_ProgramParametersInfo)

            Dim ListMaestro As New List(Of CoreFoundation.eBOOK.EntityObjects.InternalBooks.CLS_ProceduresDbInfo)

            ' Loads the procedure entries registered under the code "ValInterna".
            ListMaestro = BalMaestro.GetEntityLists("ValInterna") 'se envia el codigo

            ' Once "MetodoDePago" exists, this block is skipped, so changes to the SQL text below
            ' reach only databases that do not have the entry yet.
            If ListMaestro.Where(Function(x) x.Name = "MetodoDePago").Count = 0 Then

                ' Table names are resolved through a lookup whose connection string is taken from
                ' another business class.
                Dim BalTP As New CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = New CLS_ListanegraBAL().ConnectionString}

                ' Only the received-documents table name is used in the text. The CFDIMetodoPago
                ' name is looked up and not placed in the SQL.
                Dim CFDITablename As String = BalTP.GetHeaderTableName("CFDIMetodoPago")
                Dim receivedTablename As String = BalTP.GetHeaderTableName("eFact_ReceivedCFD")

                Dim strB1 As String

                strB1 = ""
                ' The first statement clears MENSAJE for the document, so the messages from each
                ' run start empty and the checks below append to it.
                strB1 = strB1 + "UPDATE " + receivedTablename + " SET MENSAJE = '' WHERE NUM_DOC = @NUMDOC "
                ' @VAL starts at 0, and any failed check sets it to 1, so the output says whether
                ' at least one rule failed.
                strB1 = strB1 + "SET @VAL = 0 DECLARE @METODO AS INT "
                ' Pulls the payment attribute value out of the raw XML text. For version 3.3 it
                ' looks for FORMAPAGO=, otherwise for METODODEPAGO=". The offsets 10 and 13 skip
                ' the pattern plus the opening quote, so the slice starts at the value's first
                ' character. SUBSTRING from position 0 with length q returns q-1 characters, so it
                ' stops just before the closing quote found by '" '. Example: the remaining text
                ' 01" Moneda=... gives q = 3 and the value 01. Spaces, slashes, dashes, dots and
                ' &QUOT; are stripped before the value is looked up in EMETODODEPAGO.CLAVE. A
                ' missing attribute also sets @METODO = 1.
                strB1 = strB1 + "SELECT @METODO = (CASE WHEN PATINDEX((CASE WHEN VERSION=3.3 THEN '%FORMAPAGO=%' ELSE '%METODODEPAGO=""%' END),A.CFDXML)<=0 THEN 1 WHEN REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(SUBSTRING(RIGHT(A.CFDXML, LEN(A.CFDXML) - PATINDEX((CASE WHEN VERSION=3.3 THEN '%FORMAPAGO=%' ELSE '%METODODEPAGO=""%' END),A.CFDXML) - (CASE WHEN VERSION=3.3 THEN 10 ELSE 13 END)),0,PATINDEX('%"" %',RIGHT(A.CFDXML, LEN(A.CFDXML) - PATINDEX((CASE WHEN VERSION=3.3 THEN '%FORMAPAGO=%' ELSE '%METODODEPAGO=""%' END),A.CFDXML) - (CASE WHEN VERSION=3.3 THEN 10 ELSE 13 END)))), ' ',''),'/',''), '-',''), '.',''), '&QUOT;','') NOT IN (SELECT P.CLAVE FROM EMETODODEPAGO P) THEN 1 ELSE 0 END) FROM " + receivedTablename + " A WHERE NUM_DOC = @NUMDOC "
                strB1 = strB1 + "IF @METODO = 1 BEGIN UPDATE " + receivedTablename + " SET MENSAJE = MENSAJE + 'EL METODO DE PAGO NO SE ENCUENTRA EN LA LISTA DE METODOS PERMITIDOS.' WHERE NUM_DOC = @NUMDOC SET @VAL = 1 End "
                ' Normalises the stored XML before parsing. It replaces accented vowels and Ñ,
                ' removes acute accents, commas and line breaks, and drops a fixed-length leading
                ' part at set offsets when the text begins with a declaration.
                strB1 = strB1 + "DECLARE @XML AS XML, @HDOC AS INT, @SUM AS FLOAT, @SUB AS FLOAT, @IMPTRAS AS FLOAT, @IMPRET AS FLOAT, @DESC AS FLOAT, @TOT AS FLOAT SELECT @XML = (CASE WHEN SUBSTRING(CFDXML,38, LEN(CFDXML) - 37) LIKE 'STAN%' THEN SUBSTRING(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(CFDXML, 'Á', 'A'), 'É','E'), 'Í', 'I'), 'Ó', 'O'), 'Ú','U'), 'Á', 'A'), 'É','E'), 'Í', 'I'), 'Ó', 'O'), 'Ú','U'), 'Ñ', 'N'), 'Ñ','N'), '´', ''), ',', ''), CHAR(13), ''), CHAR(10), ''), 56, LEN(CFDXML) - 55) WHEN CFDXML LIKE '<?XML%' THEN SUBSTRING(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(CFDXML, 'Á', 'A'), 'É','E'), 'Í', 'I'), 'Ó', 'O'), 'Ú','U'), 'Á', 'A'), 'É','E'), 'Í', 'I'), 'Ó', 'O'), 'Ú','U'), 'Ñ', 'N'), 'Ñ','N'), '´', ''), ',', ''), CHAR(13), ''), CHAR(10), ''), 39, LEN(CFDXML) - 38) ELSE REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(CFDXML, 'Á', 'A'), 'É','E'), 'Í', 'I'), 'Ó', 'O'), 'Ú','U'), 'Á', 'A'), 'É','E'), 'Í', 'I'), 'Ó', 'O'), 'Ú','U'), 'Ñ', 'N'), 'Ñ','N'), '´', ''), ',', ''), CHAR(13), ''), CHAR(10), '') END)  FROM " + receivedTablename + " WHERE NUM_DOC = @NUMDOC "
                ' Parses the normalised text into an OPENXML handle. Every lookup below reads the
                ' edge table of this one handle.
                strB1 = strB1 + "EXEC SP_XML_PREPAREDOCUMENT @HDOC OUTPUT, @XML "
                ' In the edge table, an attribute's value is a text node whose PARENTID is the
                ' attribute's ID. This sums the values of the IMPORTE attributes found on CONCEPTO
                ' elements.
                strB1 = strB1 + "SELECT @SUM = SUM(CONVERT(FLOAT, ISNULL(CONVERT(NVARCHAR(100), ISNULL(TEXT,'')), 0))) FROM OPENXML(@HDOC, '/*') WHERE PARENTID IN (SELECT A.ID FROM (SELECT ID, LOCALNAME FROM OPENXML(@HDOC, '/*') WHERE PARENTID IN (SELECT ID FROM OPENXML(@HDOC, '/*') WHERE LOCALNAME = 'CONCEPTO'))A WHERE A.LOCALNAME = 'IMPORTE') "
                ' Reads SUBTOTAL the same way, as the text under the attribute node. Missing text
                ' converts to 0.
                strB1 = strB1 + "SELECT @SUB = CONVERT(FLOAT, ISNULL(CONVERT(NVARCHAR(100), ISNULL(TEXT,'')), 0)) FROM OPENXML(@HDOC, '/*') WHERE PARENTID IN (SELECT ID FROM OPENXML(@HDOC, '/*') WHERE LOCALNAME = 'SUBTOTAL') "
                strB1 = strB1 + "SELECT @IMPTRAS = CONVERT(FLOAT, ISNULL(CONVERT(NVARCHAR(100), ISNULL(TEXT,'')), 0)) FROM OPENXML(@HDOC, '/*') WHERE PARENTID IN (SELECT ID FROM OPENXML(@HDOC, '/*') WHERE LOCALNAME = 'TOTALIMPUESTOSTRASLADADOS') "
                strB1 = strB1 + "SELECT @IMPRET = CONVERT(FLOAT, ISNULL(CONVERT(NVARCHAR(100), ISNULL(TEXT,'')), 0)) FROM OPENXML(@HDOC, '/*') WHERE PARENTID IN (SELECT ID FROM OPENXML(@HDOC, '/*') WHERE LOCALNAME = 'TOTALIMPUESTOSRETENIDOS') "
                ' PARENTID = 0 limits the discount to an attribute of the root element, whose ID
                ' is 0, so discounts on concepts are ignored.
                strB1 = strB1 + "SELECT @DESC = CONVERT(FLOAT, ISNULL(CONVERT(NVARCHAR(100), ISNULL(TEXT,'')), 0)) FROM OPENXML(@HDOC, '/*') WHERE PARENTID IN (SELECT ID FROM OPENXML(@HDOC, '/*') WHERE LOCALNAME = 'DESCUENTO' AND PARENTID = 0) "
                strB1 = strB1 + "SELECT @TOT = CONVERT(FLOAT, ISNULL(CONVERT(NVARCHAR(100), ISNULL(TEXT,'')), 0)) FROM OPENXML(@HDOC, '/*') WHERE PARENTID IN (SELECT ID FROM OPENXML(@HDOC, '/*') WHERE LOCALNAME = 'TOTAL') "
                ' The concept sum may differ from the subtotal by exactly one cent. Example: a sum
                ' of 100.01 against a subtotal of 100.00 passes, while 100.02 appends the message
                ' and sets @VAL to 1.
                strB1 = strB1 + "IF (ROUND(@SUM,2) = ROUND(@SUB,2)) OR (ROUND(@SUM,2) = (ROUND(@SUB,2) + 0.01)) OR (ROUND(@SUM,2) = (ROUND(@SUB,2) - 0.01)) BEGIN SET @VAL = @VAL END ELSE BEGIN UPDATE " + receivedTablename + " SET MENSAJE = MENSAJE + ' LA SUMA DE CONCEPTOS ES DIFERENTE AL SUBTOTAL.' WHERE NUM_DOC = @NUMDOC SET @VAL = 1 END "
                ' There is no tolerance here. Example: a subtotal of 100, transferred taxes of 16,
                ' no withholdings and no discount must equal a total of 116 after rounding.
                ' Missing taxes, discount or total count as 0.
                strB1 = strB1 + "IF ROUND((ROUND(@SUB,2) + ROUND(ISNULL(@IMPTRAS,0),2) - ROUND(ISNULL(@IMPRET,0),2) - ROUND(ISNULL(@DESC,0),2)),2) != (ROUND(ISNULL(@TOT,0),2)) BEGIN UPDATE " + receivedTablename + " SET MENSAJE = MENSAJE + ' LA SUMA DE SUBTOTAL, IMPUESTOS Y DESCUENTO ES DIFERENTE AL TOTAL.' WHERE NUM_DOC = @NUMDOC SET @VAL = 1 END "
                ' Frees the parsed document handle that SP_XML_PREPAREDOCUMENT allocated.
                strB1 = strB1 + "EXEC SP_XML_REMOVEDOCUMENT @HDOC "


                ' The whole SQL text is stored as the entry's StoredProcedure body, under the
                ' code, name and description given here.
                InfMaestro = New CoreFoundation.eBOOK.EntityObjects.InternalBooks.CLS_ProceduresDbInfo With {
                    .Code = "ValInterna",
                    .Description = "Validacion interna para validanet",
                    .Name = "MetodoDePago",
                    .StoredProcedure = strB1
                }

                ' Save returns the new entry's id, which links the two parameters saved next.
                Dim CarIdMaestro As Integer = BalMaestro.Save(InfMaestro)

                Dim CarIdPArametros As Integer = 0

                ' @NUMDOC is the numeric input that chooses the document row every statement
                ' filters on.
                CarIdPArametros = BalParametros.Save(New CoreFoundation.eBOOK.EntityObjects.InternalBooks.CLS_ProgramParametersInfo With {.ProcedureId = CarIdMaestro, .Name = "@NUMDOC", .Description = "ID", .FieldType = "NUMERO", .Comparator = "=", .DefaultValue = "", .Type = "ENTRADA", .EnvironmentVariable = 0, .Mandatory = False, .Read_Only = False})
                ' @VAL is declared as a text output, although the SQL sets it to 0 or 1.
                CarIdPArametros = BalParametros.Save(New CoreFoundation.eBOOK.EntityObjects.InternalBooks.CLS_ProgramParametersInfo With {.ProcedureId = CarIdMaestro, .Name = "@VAL", .Description = "Valor", .FieldType = "TEXTO", .Comparator = "=", .DefaultValue = "", .Type = "SALIDA", .EnvironmentVariable = 0, .Mandatory = False, .Read_Only = False})

                ' The entry is reloaded by id so that the object passed on holds what was actually
                ' stored.
                InfMaestro = BalMaestro.GetEntityObjects(CarIdMaestro)
                ListParametros = BalParametros.GetEntityObjectsList(CarIdPArametros)

                ' Hands the stored entry to UpdateBaseStoredProcedure as the last registration
                ' step.
                Call BalMaestro.UpdateBaseStoredProcedure(InfMaestro)

            End If


        Catch ex As Exception

        End Try
    End Sub

End Class
