Imports System.IO
Imports System.Net.Sockets
Imports System.Threading

Namespace LORVAVEX.PROCNASA.BusinessLayer
    ''' <summary>
    ''' Cliente del Servidor Cero, el monitor de procesos de MINETRA, por TCP y en líneas de texto separadas por "|":
    ''' al conectarse envía HELLO|Id|Nombre|Módulo|Descripción|Monitorable; el servidor le pide datos con
    ''' REQ|IdPetición|Tipo (OnResquest) y el cliente contesta RESP|IdPetición|OK|Descripción (SendResponse);
    ''' al desconectarse envía BYE.
    ''' </summary>
    Public Class CLS_ServerZeroClient
        Public Enum eRequestType
            GetProgressValue = 0
            ''' <summary>
            ''' Any REQ type text other than GetProgressValue arrives as Other.
            ''' </summary>
            Other = 99
        End Enum

        Public Class Client_Info
            Public Property Id As String
            Public Property Name As String
            Public Property Description As String
            Public Property [Module] As String
            Public Property Monitorable As Boolean
        End Class

        Public Class Request
            Public Property Id As String
            Public Property ResquestType As eRequestType
        End Class

        Public Class Response
            Public Property Id As String
            Public Property OK As Boolean
            Public Property Description As String
            Public Sub New(ByVal Id As String)
                Me.Id = Id
            End Sub
        End Class

        ''' <summary>
        ''' Raised on Connect's background reader thread, not the UI thread; a handler answers with
        ''' SendResponse, reusing the Request's Id.
        ''' </summary>
        Public Event OnResquest(ByVal sender As CLS_ServerZeroClient, ByVal e As Request)

        Private ReadOnly Info As Client_Info
        Private Cliente As TcpClient
        Private Escritor As StreamWriter
        ''' <summary>
        ''' Guards Escritor so writes from event handlers, other callers and Disconnect clearing it
        ''' never interleave.
        ''' </summary>
        Private ReadOnly Candado As New Object

        Public Sub New(ByVal Info As Client_Info)
            Me.Info = Info
        End Sub

        Private Shared Function Limpio(ByVal Texto As String) As String
            ' Null becomes empty, and "|" and line breaks are replaced so a value can't add fields
            ' or end the line: "A|B" goes out as "A/B".
            Return If(Texto, String.Empty).Replace("|", "/").Replace(vbCr, " ").Replace(vbLf, " ")
        End Function

        Private Sub Enviar(ByVal Linea As String)
            SyncLock Candado
                ' Before Connect or after Disconnect there is no writer and the line is silently
                ' dropped.
                If Escritor IsNot Nothing Then Escritor.WriteLine(Linea)
            End SyncLock
        End Sub

        ''' <summary>Se conecta al servidor y se presenta; falla cuando no contesta en Timeout milisegundos.</summary>
        Public Sub Connect(ByVal Host As String, ByVal Port As Integer, ByVal Timeout As Integer)
            Cliente = New TcpClient
            ' Wait gives False once Timeout milliseconds pass without a connection; a refused
            ' connection surfaces instead as an exception from Wait.
            If Not Cliente.ConnectAsync(Host, Port).Wait(Timeout) Then Throw New Exception(String.Format("El Servidor Cero ({0}:{1}) no contesta.", Host, Port))
            Dim Flujo As NetworkStream = Cliente.GetStream
            ' AutoFlush sends every line at once, and each line ends with LF alone.
            Escritor = New StreamWriter(Flujo) With {.AutoFlush = True, .NewLine = vbLf}
            ' Monitorable goes as its Boolean text, True or False; the other fields pass through
            ' Limpio.
            Enviar(String.Join("|", "HELLO", Limpio(Info.Id), Limpio(Info.Name), Limpio(Info.Module), Limpio(Info.Description), Info.Monitorable))
            Dim Lector As New StreamReader(Flujo)
            ' Background thread, so an open connection doesn't keep the process running.
            Dim Hilo As New Thread(Sub()
                                       ' Any exception, whether from a handler or from the stream,
                                       ' ends the reader silently and no more requests are raised.
                                       Try
                                           Do
                                               Dim Linea As String = Lector.ReadLine()
                                               If Linea Is Nothing Then Exit Do
                                               Dim p() As String = Linea.Split("|"c)
                                               ' Lines need REQ first and at least three fields;
                                               ' others are ignored. "REQ|17|GetProgressValue"
                                               ' gives Id 17 and GetProgressValue, "REQ|18|Status"
                                               ' gives Other.
                                               If p(0) = "REQ" AndAlso p.Length > 2 Then
                                                   Dim Tipo As eRequestType = If(p(2) = "GetProgressValue", eRequestType.GetProgressValue, eRequestType.Other)
                                                   ' Handlers run on this thread, so a slow handler
                                                   ' delays reading the next request.
                                                   RaiseEvent OnResquest(Me, New Request With {.Id = p(1), .ResquestType = Tipo})
                                               End If
                                           Loop
                                       Catch ex As Exception
                                       End Try
                                   End Sub) With {.IsBackground = True}
            Hilo.Start()
        End Sub

        Public Sub SendResponse(ByVal Respuesta As Response)
            ' OK goes as True or False; Id and Description pass through Limpio.
            Enviar(String.Join("|", "RESP", Limpio(Respuesta.Id), Respuesta.OK, Limpio(Respuesta.Description)))
        End Sub

        Public Sub Disconnect()
            ' BYE is written while Escritor still exists; clearing it afterwards under the lock
            ' makes later Enviar calls no-ops.
            Enviar("BYE")
            SyncLock Candado
                Escritor = Nothing
            End SyncLock
            ' Cliente is Nothing when Connect was never called.
            If Cliente IsNot Nothing Then Cliente.Close()
        End Sub
    End Class
End Namespace
