' Lo que leen del comprobante las búsquedas de los satélites (libros Comprobantes y RecibidasConPago) y sus
' visores. Las columnas de esos libros se llaman como las propiedades; varias pantallas nombran en inglés los
' mismos datos (FolioSeries, InvoiceDate, CFDXML, ...), que aquí son otro nombre de la propiedad original.
Namespace LORVAVEX.MINETRA.Satelites.Facturak
    Partial Public Class CLS_ComprobanteInfo
        ''' <summary>Libros de comprobantes que se buscan por su nombre en MAESTRA.</summary>
        Public Enum Book
            RecibidasConPago
        End Enum

#Region "Propiedades del libro"
        Public Property Id As Integer
        Public Property UUID As String
        ''' <summary>Versión del CFDI: 3.2, 3.3, 4.0.</summary>
        Public Property Version As String
        ''' <summary>Tipo de la operación que originó el comprobante (Id del libro TipoOperacion).</summary>
        Public Property OperationType As Integer
        Public Property OperationId As Integer
        Public Property OperationBookId As Integer
        ''' <summary>Libro (Id en MAESTRA) de donde se leyó el comprobante.</summary>
        Public Property ComprobanteBookId As Integer
        ''' <summary>Acuse (XML) de la cancelación; vacío mientras no se cancela.</summary>
        Public Property AcuseCancelacion As String
#End Region

#Region "Otros nombres de las propiedades"
        Public Property FolioSeries As String
            Get
                Return Serie
            End Get
            Set(value As String)
                Serie = value
            End Set
        End Property
        Public Property FolioNumber As String
            Get
                Return Folio
            End Get
            Set(value As String)
                Folio = value
            End Set
        End Property
        Public Property InvoiceDate As Date
            Get
                Return Fecha
            End Get
            Set(value As Date)
                Fecha = value
            End Set
        End Property
        Public Property EmisorName As String
            Get
                Return EmisorNombre
            End Get
            Set(value As String)
                EmisorNombre = value
            End Set
        End Property
        Public Property ReceptorName As String
            Get
                Return ReceptorNombre
            End Get
            Set(value As String)
                ReceptorNombre = value
            End Set
        End Property
        ''' <summary>XML del comprobante (el mismo dato que Xml).</summary>
        Public Property CFDXML As String
            Get
                Return Xml
            End Get
            Set(value As String)
                Xml = value
            End Set
        End Property
#End Region
    End Class
End Namespace
