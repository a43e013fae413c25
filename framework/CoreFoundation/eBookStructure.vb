Imports System.Text
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
    ''' <summary>
    ''' Datos generales de un libro.
    ''' </summary>
    Public Class CLS_BookInfo
        Public Enum eStatus
            Inactivo = 0
            Activo = 1
        End Enum

        Public Property Id As Integer
        Public Property Name As String
        Public Property Description As String
        Public Property Status As eStatus = eStatus.Activo
        Public Property ActualFolio As Integer
        Public Property InitialFolio As Integer
        Public Property LastUser As String
        Public Property IsForModule As Boolean
        Public Property ModuleName As String
        Public Property HeaderTableName As String
    End Class

    ''' <summary>
    ''' Campo de la plantilla de un libro. FieldType da el tipo de la columna: FECHA, NUMERICO,
    ''' ENTERO, CHECK, MEMO; cualquier otro (CAMPO, DBLIST, ...) es texto de Length caracteres.
    ''' </summary>
    Public Class CLS_Template_Fields
        Public Property FieldName As String
        Public Property FieldType As String = "CAMPO"
        Public Property Description As String
        Public Property Documentation As String
        Public Property Length As Integer
        Public Property Width As Integer
        Public Property Coord_X As Integer
        Public Property Coord_Y As Integer
        Public Property TabIndex As Integer
        Public Property Letter As String
        Public Property SectionType As String = "E"
        Public Property isMandatory As Boolean
        Public Property Read_Only As Boolean

        ''' <summary>
        ''' Tipo de la columna en la tabla del libro.
        ''' </summary>
        Public Function SqlType() As String
            Select Case If(FieldType, String.Empty).ToUpper
                Case "FECHA" : Return "DATETIME NULL"
                Case "NUMERICO" : Return "DOUBLE NULL"
                Case "ENTERO" : Return "INT NULL"
                Case "CHECK" : Return "TINYINT(1) NOT NULL DEFAULT 0"
                Case "MEMO" : Return "TEXT NULL"
                Case Else : Return String.Format("VARCHAR({0}) NULL", If(Length > 0, Length, 255))
            End Select
        End Function
    End Class

    Public Class CLS_Template_Field_Collection
        Inherits List(Of CLS_Template_Fields)
    End Class

    ''' <summary>
    ''' Plantilla (captura) de un libro: sus campos.
    ''' </summary>
    Public Class CLS_Template
        Public Property Description As String
        Public Property Version As String
        Public Property Fields As New CLS_Template_Field_Collection
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
    ''' <summary>
    ''' Estructura de un libro que instala un ensamble: datos del libro, tabla y plantilla.
    ''' </summary>
    Public Class CLS_BookStructure
        Public Property AssemblyName As String
        Public Property BookInfo As EntityObjects.CLS_BookInfo
        Public Property BookName As String
        Public Property Template As EntityObjects.CLS_Template

        ''' <param name="AssemblyName">Ensamble dueño del libro</param>
        ''' <param name="BookInfo">Datos del libro</param>
        ''' <param name="BookName">Clave del libro en el catálogo MAESTRA; también es su tabla de encabezados</param>
        ''' <param name="Template">Plantilla con los campos del libro</param>
        Public Sub New(ByVal AssemblyName As String, ByVal BookInfo As EntityObjects.CLS_BookInfo, ByVal BookName As String, ByVal Template As EntityObjects.CLS_Template)
            Me.AssemblyName = AssemblyName
            Me.BookInfo = BookInfo
            Me.BookName = BookName
            Me.Template = Template
        End Sub

        ''' <summary>
        ''' Crea la tabla del libro o le agrega los campos que le falten, y lo registra en MAESTRA.
        ''' Regresa True cuando la tabla se creó.
        ''' </summary>
        Public Function Install(ByVal ConnectionString As String) As Boolean
            Try
                Dim Tabla As String = New eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = ConnectionString}.GetHeaderTableName(BookName)
                If String.IsNullOrEmpty(Tabla) Then Tabla = BookName
                Dim Existentes As DataTable = SqlHelper.ExecuteDatatable("SELECT COLUMN_NAME FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @p0", ConnectionString, Tabla)
                Dim Columnas As New HashSet(Of String)(Existentes.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))), StringComparer.OrdinalIgnoreCase)
                Dim Creada As Boolean = Columnas.Count = 0
                If Creada Then
                    Dim sb As New StringBuilder(String.Format("CREATE TABLE {0} (Id INT AUTO_INCREMENT PRIMARY KEY", Tabla))
                    For Each f As EntityObjects.CLS_Template_Fields In Template.Fields
                        sb.AppendFormat(", {0} {1}", f.FieldName, f.SqlType())
                    Next
                    SqlHelper.ExecuteNonQuery(sb.Append(")").ToString, ConnectionString)
                Else
                    For Each f As EntityObjects.CLS_Template_Fields In Template.Fields.Where(Function(x) Not Columnas.Contains(x.FieldName))
                        SqlHelper.ExecuteNonQuery(String.Format("ALTER TABLE {0} ADD {1} {2}", Tabla, f.FieldName, f.SqlType()), ConnectionString)
                    Next
                End If
                If SqlHelper.ExecuteScalar("SELECT Id FROM MAESTRA WHERE Nombre = @p0", ConnectionString, BookName) Is Nothing Then
                    SqlHelper.ExecuteNonQuery("INSERT INTO MAESTRA (Nombre, Descripcion, TablaEncabezado) VALUES (@p0, @p1, @p2)", ConnectionString, BookName, BookInfo.Name, Tabla)
                End If
                Return Creada
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_BookStructure.Install: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
