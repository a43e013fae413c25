' Libro "Compania" (tabla Compania): Id, Rfc VARCHAR(13), RazonSocial VARCHAR(255).
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks
Imports LORVAVEX.PROCNASA

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks
    ''' <summary>
    ''' Datos de la compañía emisora.
    ''' </summary>
    Public Class CLS_CompaniaInfo
        Public Property Id As Integer
        Public Property Rfc As String
        Public Property RazonSocial As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
    ''' <summary>
    ''' Libro de la compañía emisora.
    ''' </summary>
    Partial Public Class CLS_CompaniaBAL
        Public Const BookName As String = "Compania"

        ''' <summary>
        ''' Regresa la compañía registrada, o Nothing cuando no hay ninguna.
        ''' </summary>
        Public Function GetCompaniaInfo() As CLS_CompaniaInfo
            Try
                Return CLS_LibroEntidades.Leer(Of CLS_CompaniaInfo)(BookName, Nothing, Nothing, [GLOBAL].CONFIG.SystemConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_CompaniaBAL.GetCompaniaInfo: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
