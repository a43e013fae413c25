' Libro "Supplier" (tabla Supplier): Id, Rfc VARCHAR(13), Email VARCHAR(500).
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks
Imports LORVAVEX.PROCNASA

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks
    ''' <summary>
    ''' Proveedor; Email puede llevar varias direcciones separadas por ";".
    ''' </summary>
    Public Class CLS_SupplierInfo
        Public Property Id As Integer
        Public Property Rfc As String
        Public Property Email As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
    ''' <summary>
    ''' Libro de proveedores.
    ''' </summary>
    Partial Public Class CLS_SupplierBAL
        Public Const BookName As String = "Supplier"

        ''' <summary>
        ''' Regresa el proveedor con el RFC, o Nothing cuando no existe.
        ''' </summary>
        Public Function GetEntityObjectByRfc(ByVal Rfc As String) As CLS_SupplierInfo
            Try
                Return CLS_LibroEntidades.Leer(Of CLS_SupplierInfo)(BookName, "Rfc", Rfc, [GLOBAL].CONFIG.SystemConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_SupplierBAL.GetEntityObjectByRfc: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Da de alta o actualiza el proveedor; regresa su Id.
        ''' </summary>
        Public Function Save(ByVal Info As CLS_SupplierInfo) As Integer
            Try
                Return CLS_LibroEntidades.Guardar(BookName, Info, [GLOBAL].CONFIG.SystemConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_SupplierBAL.Save: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
