Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
    ''' <summary>
    ''' Instalador de un ensamble en la base del sistema: instala los libros que el ensamble declara y avisa el
    ''' avance. Cada ensamble (CHK) lo hereda y agrega sus pasos.
    ''' </summary>
    Partial Public MustInherit Class CLS_AssemblyStructure

        ''' <summary>Avance de la instalación de los libros, de 0 a 100.</summary>
        Public Event ProgressPercent(ByVal Percent As Integer)

        ''' <summary>
        ''' Libros de la instalación para la ventana de avance: Libro, Descripcion y Estatus (Pendiente, Creado
        ''' o Verificado), que cambia conforme se instala cada uno.
        ''' </summary>
        Public ReadOnly Property ProgressTable As New DataTable("ProgressTable")

        Public Sub New()
            ProgressTable.Columns.Add("Libro")
            ProgressTable.Columns.Add("Descripcion")
            ProgressTable.Columns.Add("Estatus")
        End Sub

#Region "Datos del ensamble"
        Public MustOverride Function GetAssemblyName() As String
        Public MustOverride Function GetAssemblyDescription() As String
        Public MustOverride Function GetAssemblyIcon() As System.Drawing.Image
        Public MustOverride Function GetAssemblyUrl() As String
        ''' <summary>Libros que el ensamble necesita.</summary>
        Public MustOverride Function GetDefaultBookStruct() As List(Of CLS_BookStructure)
#End Region

        ''' <summary>
        ''' Crea los libros de GetDefaultBookStruct que faltan y agrega a los existentes los campos que les falten.
        ''' Regresa el número de libros instalados.
        ''' </summary>
        Public Overridable Function ExecuteAssemblyBookStructure() As Integer
            Try
                Dim Libros As List(Of CLS_BookStructure) = GetDefaultBookStruct()
                ProgressTable.Rows.Clear()
                For Each Libro As CLS_BookStructure In Libros
                    ProgressTable.Rows.Add(Libro.BookName, Libro.BookInfo.Name, "Pendiente")
                Next
                RaiseEvent ProgressPercent(0)
                For i As Integer = 0 To Libros.Count - 1
                    ProgressTable.Rows(i)("Estatus") = If(Libros(i).Install([GLOBAL].CONFIG.SystemConnectionString), "Creado", "Verificado")
                    RaiseEvent ProgressPercent((i + 1) * 100 \ Libros.Count)
                Next
                Return Libros.Count
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_AssemblyStructure.ExecuteAssemblyBookStructure: {0}", ex.Message))
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Libros registrados en el catálogo MAESTRA.
    ''' </summary>
    Partial Public Class CLS_Book
        ''' <summary>Id del libro en MAESTRA (otro nombre de GetBookId); 0 cuando no está registrado.</summary>
        Public Function GetId(ByVal BookName As String) As Integer
            Return GetBookId(BookName)
        End Function
    End Class

    ''' <summary>
    ''' Libro de reportes: cada reporte con el procedimiento almacenado que da sus datos.
    ''' </summary>
    Partial Public Class CLS_ReportBAL
        Public Const BookName As String = "Reportes"

        Public Shared Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Reportes", "Nombre:CAMPO:100", "Descripcion:CAMPO:255", "Procedimiento:CAMPO:128", "Archivo:CAMPO:255")
        End Function

        ''' <summary>Id del reporte; 0 cuando no existe.</summary>
        Public Function GetId(ByVal Nombre As String) As Integer
            Try
                Dim Id As Object = SqlHelper.ExecuteScalar(String.Format("SELECT Id FROM {0} WHERE Nombre = @p0", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                                           [GLOBAL].CONFIG.SystemConnectionString, Nombre)
                Return If(Id Is Nothing, 0, CInt(Id))
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ReportBAL.GetId: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
