Imports System.Net
Imports System.Net.Sockets

Namespace LORVAVEX.PROCNASA
    ''' <summary>
    ''' Stand-in for a machine-wide named mutex (Global\...): Mono keeps named mutexes inside one
    ''' process, so the name is held here by listening on a loopback port derived from it, which
    ''' only one process at a time can do. It is released when disposed or when the process ends.
    ''' </summary>
    Public NotInheritable Class CLS_Mutex
        Implements IDisposable

        Private ReadOnly Escucha As TcpListener

        ''' <param name="createdNew">True cuando este proceso obtuvo el nombre</param>
        Public Sub New(ByVal initiallyOwned As Boolean, ByVal Name As String, ByRef createdNew As Boolean)
            Dim Hash As UInteger = 2166136261UI
            For Each c As Char In Name
                Hash = CUInt((CULng(Hash Xor AscW(c)) * 16777619UL) And &HFFFFFFFFUL)
            Next
            Try
                Escucha = New TcpListener(IPAddress.Loopback, 20000 + CInt(Hash Mod 20000UI))
                Escucha.Start()
                createdNew = True
            Catch ex As SocketException
                Escucha = Nothing
                createdNew = False
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Escucha IsNot Nothing Then Escucha.Stop()
        End Sub
    End Class
End Namespace
