' Libro "IntegradorConfig" (tabla IntegradorConfig): Id, Clave VARCHAR(100), Descripcion VARCHAR(255),
' Activo TINYINT(1): una configuración del integrador por clave (la que da cada satélite).
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
    ''' <summary>
    ''' Configuraciones del integrador.
    ''' </summary>
    Public Class CLS_IntegradorConfigBAL
        Public Const BookName As String = "IntegradorConfig"

        Public Shared Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Configuración del integrador", "Clave:CAMPO:100", "Descripcion:CAMPO:255", "Activo:CHECK")
        End Function

        ''' <summary>Id (documento) de la configuración con la clave; 0 cuando no existe.</summary>
        Public Function GetId(ByVal Clave As String) As Integer
            Try
                Dim Id As Object = SqlHelper.ExecuteScalar(String.Format("SELECT Id FROM {0} WHERE Clave = @p0", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                                           [GLOBAL].CONFIG.SystemConnectionString, Clave)
                Return If(Id Is Nothing, 0, CInt(Id))
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_IntegradorConfigBAL.GetId: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
