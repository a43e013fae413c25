''' <summary>
''' Los elementos My del programa con los nombres que usa el código: AppInfo es la aplicación (CancelaApplication)
''' y Forms.F_PPAL la ventana principal.
''' </summary>
Friend Module AppRuntime
    Private _AppInfo As CancelaApplication

    ''' <summary>La aplicación: una sola instancia de CancelaApplication por proceso.</summary>
    Friend ReadOnly Property AppInfo As CancelaApplication
        Get
            If _AppInfo Is Nothing Then _AppInfo = New CancelaApplication
            Return _AppInfo
        End Get
    End Property

    ''' <summary>Las ventanas del programa por su nombre de uso.</summary>
    Friend NotInheritable Class Forms
        ''' <summary>Ventana principal (la instancia por omisión de My.Forms).</summary>
        Friend Shared ReadOnly Property F_PPAL As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property
    End Class
End Module
