Imports System.Threading

Namespace LORVAVEX.PROCNASA.BackgroundTask
    ''' <summary>
    ''' Datos de un paso que un proceso en segundo plano informa a quien lo escucha.
    ''' </summary>
    Public Class CLS_BackgroundResponseInfo
        ''' <summary>Nombre del paso; quien escucha decide con él qué hacer.</summary>
        Public Property StepCustom As String
        Public Property MssgGral As String
        Public Property MssgDet As String
        Public Property MssgError As String
        Public Property StrValue As String
        Public Property IntValue As Integer
        Public Property Obj As Object
    End Class

    ''' <summary>
    ''' Argumentos del evento GralCallBack.
    ''' </summary>
    Public Class CLS_BackgroundResponse
        Inherits EventArgs
        Public Property Response As CLS_BackgroundResponseInfo

        Public Sub New(ByVal Response As CLS_BackgroundResponseInfo)
            Me.Response = Response
        End Sub
    End Class

    ''' <summary>
    ''' Canal entre un proceso en segundo plano y la pantalla que lo lanzó: corre el hilo,
    ''' transmite sus pasos con GralCallBack y le pide detenerse.
    ''' </summary>
    Public Class CLS_BackgroundCallBack
        ''' <summary>Se dispara por cada paso informado con FireEvent, en el hilo que lo informa.</summary>
        Public Event GralCallBack(ByVal sender As Object, ByVal e As CLS_BackgroundResponse)

#Region "Propiedades"
        Public Property ThreadToRun As Thread
        ''' <summary>True cuando se pidió detener el proceso; el proceso lo revisa entre pasos.</summary>
        Public ReadOnly Property CancellationPending As Boolean
#End Region

#Region "Métodos"
        ''' <summary>
        ''' Informa un paso a quien escucha.
        ''' </summary>
        Public Sub FireEvent(ByVal Response As CLS_BackgroundResponseInfo)
            RaiseEvent GralCallBack(Me, New CLS_BackgroundResponse(Response))
        End Sub

        ''' <summary>
        ''' Arranca el hilo en segundo plano.
        ''' </summary>
        Public Sub RunMethod(ByVal Hilo As Thread)
            _CancellationPending = False
            ThreadToRun = Hilo
            Hilo.IsBackground = True
            Hilo.Start()
        End Sub

        ''' <summary>
        ''' Pide al proceso que se detenga en cuanto termine el paso en curso.
        ''' </summary>
        Public Sub CancelTask()
            _CancellationPending = True
        End Sub
#End Region
    End Class
End Namespace
