Namespace LORVAVEX.MINETRA.Satelites.Facturak
    ''' <summary>
    ''' Comprobante fiscal (CFDI): encabezado, conceptos, totales y su XML.
    ''' </summary>
    Partial Public Class CLS_ComprobanteInfo
        ''' <summary>
        ''' Estatus de la cancelación de un CFDI; los valores se guardan como número.
        ''' </summary>
        Public Enum eEstatusCancelacion
            Ninguno = 0
            Cancelado = 1
            CanceladoSinAceptacion = 2
            CanceladoConAceptacion = 3
            AceptacionCancelacion = 4
            PlazoVencido = 5
            ' SolicitudPendiente y ListaParaCancelar valen lo mismo que EnProceso; van antes de él para que el nombre
            ' del valor 6 (ToString, GetName) siga siendo EnProceso.
            ''' <summary>Solicitud de un proveedor que espera respuesta.</summary>
            SolicitudPendiente = 6
            ''' <summary>Solicitud lista para aceptarse o rechazarse.</summary>
            ListaParaCancelar = 6
            EnProceso = 6
            SolicitudRechazada = 7
            RechazoCancelacion = 8
            ''' <summary>Solicitud aceptada por la compañía (el mismo valor que AceptacionCancelacion).</summary>
            Aceptada = 4
            ''' <summary>Solicitud rechazada por la compañía (el mismo valor que RechazoCancelacion).</summary>
            Rechazada = 8
        End Enum

#Region "Propiedades"
        Public Property Serie As String
        Public Property Folio As String
        Public Property Fecha As Date
        Public Property EmisorRFC As String
        Public Property EmisorNombre As String
        Public Property ReceptorRfc As String
        Public Property ReceptorNombre As String
        Public Property Moneda As String = "MXN"
        Public Property Conceptos As New List(Of CLS_ConceptoInfo)
        Public Property SubTotal As Double
        Public Property Descuento As Double
        Public Property TotalImpuestosTrasladados As Double
        Public Property Total As Double
        ''' <summary>Addenda (XML) que se anexa al comprobante; vacía si no lleva.</summary>
        Public Property Addenda As String
        ''' <summary>XML del comprobante, sin sello.</summary>
        Public Property Xml As String
#End Region
    End Class

    ''' <summary>
    ''' Concepto (renglón) de una operación o de un comprobante.
    ''' </summary>
    Public Class CLS_ConceptoInfo
        Public Property Cantidad As Double
        Public Property Unidad As String = "E48"
        Public Property Descripcion As String
        Public Property ValorUnitario As Double
        Public Property Descuento As Double
        ''' <summary>Tasa del IVA trasladado, por ejemplo 0.16.</summary>
        Public Property TasaIVA As Double
        ''' <summary>Cantidad por valor unitario; lo calcula el comprobante.</summary>
        Public Property Importe As Double
    End Class
End Namespace
