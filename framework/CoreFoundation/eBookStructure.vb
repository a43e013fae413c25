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
                Case "BINARIO" : Return "LONGBLOB NULL"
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
        ''' Arma la estructura del libro de un ensamble con sus campos, cada uno escrito "Nombre[:Tipo[:Largo[:Sección]]]":
        ''' Tipo como en CLS_Template_Fields.FieldType (CAMPO si falta) y Sección E (encabezado, si falta) o D (detalle).
        ''' </summary>
        Public Shared Function Create(ByVal AssemblyName As String, ByVal BookName As String, ByVal Description As String, ByVal ParamArray Fields() As String) As CLS_BookStructure
            Dim Template As New EntityObjects.CLS_Template With {.Description = Description}
            For Each Campo As String In Fields
                Dim p() As String = Campo.Split(":"c)
                Template.Fields.Add(New EntityObjects.CLS_Template_Fields With {.FieldName = p(0), .Description = p(0), .FieldType = If(p.Length > 1, p(1), "CAMPO"),
                                    .Length = If(p.Length > 2, CInt(p(2)), 0), .SectionType = If(p.Length > 3, p(3), "E")})
            Next
            Dim Info As New EntityObjects.CLS_BookInfo With {.Name = Description, .Description = Description, .IsForModule = True, .ModuleName = AssemblyName, .HeaderTableName = BookName}
            Return New CLS_BookStructure(AssemblyName, Info, BookName, Template)
        End Function

        ''' <summary>
        ''' Tabla de encabezados del libro registrado en MAESTRA; falla cuando el libro no está registrado.
        ''' </summary>
        Public Shared Function GetTableName(ByVal BookName As String, ByVal ConnectionString As String) As String
            Dim Tabla As String = New eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = ConnectionString}.GetHeaderTableName(BookName)
            If String.IsNullOrEmpty(Tabla) Then Throw New Exception(String.Format("El libro {0} no está registrado.", BookName))
            Return Tabla
        End Function

        ''' <summary>
        ''' Inserta en el libro una fila con los valores (pares nombre, valor) cuando falta: cuando ninguna fila
        ''' tiene en CampoClave el valor que trae la fila, o, con CampoClave Nothing, cuando el libro no tiene
        ''' filas. Regresa True cuando la insertó.
        ''' </summary>
        Public Shared Function InsertarFilaPredeterminada(ByVal BookName As String, ByVal CampoClave As String, ByVal ConnectionString As String, ByVal ParamArray NombresYValores() As Object) As Boolean
            Try
                Dim Campos As New List(Of Common.DataLayer.CLS_FieldValues)
                For i As Integer = 0 To NombresYValores.Length - 1 Step 2
                    Campos.Add(New Common.DataLayer.CLS_FieldValues(CStr(NombresYValores(i)), NombresYValores(i + 1), eBOOK.DataLayer.ModEnums.FieldType.StringField))
                Next
                Dim Tabla As String = GetTableName(BookName, ConnectionString)
                Dim Existentes As Object = If(CampoClave Is Nothing,
                    SqlHelper.ExecuteScalar(String.Format("SELECT COUNT(*) FROM {0}", Tabla), ConnectionString),
                    SqlHelper.ExecuteScalar(String.Format("SELECT COUNT(*) FROM {0} WHERE {1} = @p0", Tabla, CampoClave), ConnectionString, Campos.First(Function(c) c.FieldName = CampoClave).Value))
                If CInt(Existentes) > 0 Then Return False
                Common.DataLayer.Functions.InsertinBook(BookName, Campos, Nothing, ConnectionString)
                Return True
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_BookStructure.InsertarFilaPredeterminada: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Crea la tabla del libro o le agrega los campos que le falten, y lo registra en MAESTRA. Los campos de la
        ''' sección D van en la tabla de detalle (la de encabezados más "Detalle"), cuyas filas apuntan a su
        ''' encabezado por IdEncabezado. Regresa True cuando la tabla se creó.
        ''' </summary>
        Public Function Install(ByVal ConnectionString As String) As Boolean
            Try
                Dim Tabla As String = New eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = ConnectionString}.GetHeaderTableName(BookName)
                If String.IsNullOrEmpty(Tabla) Then Tabla = BookName
                Dim Detalle As List(Of EntityObjects.CLS_Template_Fields) = Template.Fields.Where(Function(f) f.SectionType = "D").ToList
                Dim Creada As Boolean = InstalarTabla(Tabla, String.Empty, Template.Fields.Except(Detalle), ConnectionString)
                If Detalle.Count > 0 Then InstalarTabla(Tabla & "Detalle", ", IdEncabezado INT NOT NULL", Detalle, ConnectionString)
                If SqlHelper.ExecuteScalar("SELECT Id FROM MAESTRA WHERE Nombre = @p0", ConnectionString, BookName) Is Nothing Then
                    SqlHelper.ExecuteNonQuery("INSERT INTO MAESTRA (Nombre, Descripcion, TablaEncabezado) VALUES (@p0, @p1, @p2)", ConnectionString, BookName, BookInfo.Name, Tabla)
                End If
                Return Creada
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_BookStructure.Install: {0}", ex.Message))
            End Try
        End Function

        Private Shared Function InstalarTabla(ByVal Tabla As String, ByVal Llave As String, ByVal Campos As IEnumerable(Of EntityObjects.CLS_Template_Fields), ByVal ConnectionString As String) As Boolean
            Dim Existentes As DataTable = SqlHelper.ExecuteDatatable("SELECT COLUMN_NAME FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @p0", ConnectionString, Tabla)
            Dim Columnas As New HashSet(Of String)(Existentes.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))), StringComparer.OrdinalIgnoreCase)
            If Columnas.Count = 0 Then
                Dim sb As New StringBuilder(String.Format("CREATE TABLE {0} (Id INT AUTO_INCREMENT PRIMARY KEY{1}", Tabla, Llave))
                For Each f As EntityObjects.CLS_Template_Fields In Campos
                    sb.AppendFormat(", {0} {1}", f.FieldName, f.SqlType())
                Next
                SqlHelper.ExecuteNonQuery(sb.Append(")").ToString, ConnectionString)
                Return True
            End If
            For Each f As EntityObjects.CLS_Template_Fields In Campos.Where(Function(x) Not Columnas.Contains(x.FieldName))
                SqlHelper.ExecuteNonQuery(String.Format("ALTER TABLE {0} ADD {1} {2}", Tabla, f.FieldName, f.SqlType()), ConnectionString)
            Next
            Return False
        End Function

        ''' <summary>
        ''' Cambia a texto sin largo fijo (MEMO) un campo que una versión anterior del libro creó con largo fijo.
        ''' Regresa True cuando lo cambió.
        ''' </summary>
        Public Function AmpliarCampoAMemo(ByVal FieldName As String, ByVal ConnectionString As String) As Boolean
            Try
                Dim Tabla As String = GetTableName(BookName, ConnectionString)
                Dim Tipo As Object = SqlHelper.ExecuteScalar("SELECT DATA_TYPE FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @p0 AND COLUMN_NAME = @p1", ConnectionString, Tabla, FieldName)
                If Tipo Is Nothing OrElse CStr(Tipo).EndsWith("text", StringComparison.OrdinalIgnoreCase) Then Return False
                SqlHelper.ExecuteNonQuery(String.Format("ALTER TABLE {0} MODIFY {1} TEXT NULL", Tabla, FieldName), ConnectionString)
                Return True
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_BookStructure.AmpliarCampoAMemo: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
