' Libro "FacturasCancelacion" (tabla FacturasCancelacion): Id, RFCEmisor VARCHAR(13),
' RFCReceptor VARCHAR(13), UUID VARCHAR(36), FechaSolicitud DATETIME, EmisorRazonSocial VARCHAR(255),
' ReceptorRazonSocial VARCHAR(255), FechaEmision DATETIME, Total DOUBLE, EstatusCancelacion INT,
' EmailEmisor VARCHAR(500), EmailReceptor VARCHAR(500), MotivoCancelacion TEXT, FechaCancelacion DATETIME,
' FolioSerie VARCHAR(25), FolioNumber VARCHAR(40), UsuarioEstatus VARCHAR(50), Tipo INT, Estatus VARCHAR(50).
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
Imports LORVAVEX.PROCNASA

Namespace LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
    ''' <summary>
    ''' Solicitud de cancelación de un CFDI, emitido (Tipo Emitidas) o recibido de un proveedor
    ''' (Tipo Recibidas), con la respuesta que se le dio.
    ''' </summary>
    Partial Public Class CLS_FacturasCancelacion_Info
        ''' <summary>
        ''' Tipo de la solicitud. Las pantallas y las opciones nombran los dos tipos de varias maneras:
        ''' Normal, Recibidos y PorCancelar son Emitidas (solicitudes de la compañía a sus clientes);
        ''' TestMode, Enviados, EnviadaAProveedor y Default son Recibidas (solicitudes de los proveedores).
        ''' </summary>
        Public Enum eTipoCancelacion
            Emitidas = 0
            Recibidas = 1
            Normal = 0
            TestMode = 1
            Recibidos = 0
            Enviados = 1
            PorCancelar = 0
            EnviadaAProveedor = 1
            [Default] = 1
        End Enum

        Public Property Id As Integer
        Public Property RFCEmisor As String
        Public Property RFCReceptor As String
        Public Property UUID As String
        Public Property FechaSolicitud As Date
        Public Property EmisorRazonSocial As String
        Public Property ReceptorRazonSocial As String
        Public Property FechaEmision As Date
        Public Property Total As Double
        ''' <summary>Valor de CLS_ComprobanteInfo.eEstatusCancelacion.</summary>
        Public Property EstatusCancelacion As Integer
        Public Property EmailEmisor As String
        Public Property EmailReceptor As String
        Public Property MotivoCancelacion As String
        Public Property FechaCancelacion As Date
        Public Property FolioSerie As String
        Public Property FolioNumber As String
        Public Property UsuarioEstatus As String
        Public Property Tipo As eTipoCancelacion
        Public Property Estatus As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    ''' <summary>
    ''' Libro de solicitudes de cancelación.
    ''' </summary>
    Partial Public Class CLS_FacturasCancelacion_BAL
        Public Const BookName As String = "FacturasCancelacion"

        ''' <summary>
        ''' Regresa la solicitud del UUID, o Nothing cuando no está en el libro.
        ''' </summary>
        Public Function GetCancelacionInfo(ByVal UUID As String) As CLS_FacturasCancelacion_Info
            Try
                Return CLS_LibroEntidades.Leer(Of CLS_FacturasCancelacion_Info)(BookName, "UUID", UUID, [GLOBAL].CONFIG.SystemConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_FacturasCancelacion_BAL.GetCancelacionInfo: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Da de alta (Id 0) o actualiza la solicitud; regresa su Id.
        ''' </summary>
        Public Function Save(ByVal Info As CLS_FacturasCancelacion_Info) As Integer
            Try
                Return CLS_LibroEntidades.Guardar(BookName, Info, [GLOBAL].CONFIG.SystemConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_FacturasCancelacion_BAL.Save: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
