' Tablas de Estuder (db/20_estuder.sql): cat_menu (elementos del menú) y cat_opcionesmenu (lo que abre
' cada opción; un elemento sin fila aquí es una carpeta).
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
    ''' <summary>
    ''' Elemento del menú de Estuder: carpeta u opción.
    ''' </summary>
    Public Class CLS_MenuInfo
        Public Property Id As Integer
        ''' <summary>Elemento padre; 0 es la raíz. Nothing no filtra en CLS_MENU.FindBy.</summary>
        Public Property ParentId As Integer?
        Public Property OptionName As String
        Public Property Description As String
        ''' <summary>Programa dueño del elemento (CancelaNET, ValidaNet, ...).</summary>
        Public Property ProgramCode As String
    End Class

    ''' <summary>
    ''' Lo que abre una opción de menú.
    ''' </summary>
    Public Class CLS_MenuOptionInfo
        ''' <summary>Tipo de opción (TiposDeFormulario, EXE, REPORTE, ...).</summary>
        Public Property OptionType As String
        ''' <summary>Id del objeto que abre (reporte, integrador, ...), cuando el tipo lo usa.</summary>
        Public Property OptionId As Integer?
        Public Property AssemblyPath As String
        Public Property Parameters As String
        Public Property Icon As Byte()
        Public Property UrlDocumentation As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
    ''' <summary>
    ''' Menú de Estuder.
    ''' </summary>
    Partial Public Class CLS_MENU

        ''' <summary>
        ''' Regresa los elementos que coinciden con los datos que trae Filtro (OptionName, ProgramCode, ParentId),
        ''' cada uno con todas sus ramas, de modo que en la lista están también los elementos bajo él.
        ''' </summary>
        Public Function FindBy(ByVal Filtro As CLS_MenuInfo) As List(Of CLS_MenuInfo)
            Try
                Dim dt As DataTable = SqlHelper.ExecuteDatatable("SELECT menu_MNUId, menu_MNUParentId, menu_MNUNombreCaption, menu_MNUDescripcion, menu_PRCCodigo FROM cat_menu ORDER BY menu_MNUId", [GLOBAL].CONFIG.EstuderConnectionString)
                Dim Todos As List(Of CLS_MenuInfo) = dt.Rows.Cast(Of DataRow).Select(Function(r) New CLS_MenuInfo With {.Id = CInt(r(0)), .ParentId = CInt(r(1)),
                    .OptionName = CStr(r(2)), .Description = If(IsDBNull(r(3)), String.Empty, CStr(r(3))), .ProgramCode = If(IsDBNull(r(4)), String.Empty, CStr(r(4)))}).ToList
                Dim Encontrados As List(Of CLS_MenuInfo) = Todos.Where(Function(m) (Filtro.OptionName Is Nothing OrElse m.OptionName = Filtro.OptionName) AndAlso
                                                                       (Filtro.ProgramCode Is Nothing OrElse m.ProgramCode = Filtro.ProgramCode) AndAlso
                                                                       (Not Filtro.ParentId.HasValue OrElse If(m.ParentId, 0) = Filtro.ParentId.Value)).ToList
                Dim i As Integer = 0
                Do While i < Encontrados.Count
                    Dim Padre As Integer = Encontrados(i).Id
                    Encontrados.AddRange(Todos.Where(Function(m) If(m.ParentId, 0) = Padre AndAlso Not Encontrados.Contains(m)).ToList)
                    i += 1
                Loop
                Return Encontrados
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_MENU.FindBy: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Crea una carpeta del menú y regresa su Id.
        ''' </summary>
        Public Function CreateMenuItem(ByVal ParentId As Integer, ByVal Caption As String, ByVal Description As String, ByVal ProgramCode As String) As Integer
            Try
                Return CInt(SqlHelper.ExecuteScalar("INSERT INTO cat_menu (menu_MNUParentId, menu_MNUNombreCaption, menu_MNUDescripcion, menu_PRCCodigo) VALUES (@p0, @p1, @p2, @p3); SELECT LAST_INSERT_ID();",
                                                    [GLOBAL].CONFIG.EstuderConnectionString, ParentId, Caption, Description, ProgramCode))
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_MENU.CreateMenuItem: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Crea el elemento descrito por MenuConfig y, cuando OptionConfig trae datos, lo que abre; regresa su Id.
        ''' </summary>
        Public Function CreateMenuItem(ByVal MenuConfig As CLS_MenuInfo, ByVal OptionConfig As CLS_MenuOptionInfo) As Integer
            Dim Id As Integer = CreateMenuItem(If(MenuConfig.ParentId, 0), MenuConfig.OptionName, MenuConfig.Description, MenuConfig.ProgramCode)
            If OptionConfig IsNot Nothing Then InsertarOpcion(Id, OptionConfig)
            Return Id
        End Function

        ''' <summary>
        ''' Crea una opción que abre el objeto OptionId (reporte, integrador, ...); regresa su Id.
        ''' </summary>
        Public Function CreateMenuOption(ByVal ParentId As Integer, ByVal Caption As String, ByVal Description As String, ByVal OptionType As String, ByVal OptionId As Integer,
                                         ByVal Icon As Byte(), ByVal UrlDocumentation As String, ByVal ProgramCode As String) As Integer
            Dim Id As Integer = CreateMenuItem(ParentId, Caption, Description, ProgramCode)
            InsertarOpcion(Id, New CLS_MenuOptionInfo With {.OptionType = OptionType, .OptionId = OptionId, .Icon = Icon, .UrlDocumentation = UrlDocumentation})
            Return Id
        End Function

        ''' <summary>
        ''' Crea una opción que ejecuta AssemblyPath con Parameters; regresa su Id.
        ''' </summary>
        Public Function CreateMenuOption(ByVal ParentId As Integer, ByVal Caption As String, ByVal Description As String, ByVal OptionType As String, ByVal AssemblyPath As String,
                                         ByVal Parameters As String, ByVal Icon As Byte(), ByVal UrlDocumentation As String, ByVal ProgramCode As String) As Integer
            Dim Id As Integer = CreateMenuItem(ParentId, Caption, Description, ProgramCode)
            InsertarOpcion(Id, New CLS_MenuOptionInfo With {.OptionType = OptionType, .AssemblyPath = AssemblyPath, .Parameters = Parameters, .Icon = Icon, .UrlDocumentation = UrlDocumentation})
            Return Id
        End Function

        Private Sub InsertarOpcion(ByVal Id As Integer, ByVal Opcion As CLS_MenuOptionInfo)
            Try
                SqlHelper.ExecuteNonQuery("INSERT INTO cat_opcionesmenu (img_MNUId, img_MNUTipoOpcion, img_MNUOpcionId, img_MNURutaEnsamble, img_MNUParametros, img_MNUIcono, img_MNUUrlDocumentacion) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                                          [GLOBAL].CONFIG.EstuderConnectionString, Id, Opcion.OptionType, Opcion.OptionId, Opcion.AssemblyPath, Opcion.Parameters, Opcion.Icon, Opcion.UrlDocumentation)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_MENU.CreateMenuOption: {0}", ex.Message))
            End Try
        End Sub
    End Class
End Namespace
