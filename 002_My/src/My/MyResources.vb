Namespace My.Resources
    ''' <summary>
    ''' Textos de la ventana principal. StartProcess2/3Parameters son los argumentos con que la ventana principal
    ''' vuelve a abrir CancelaNet con el usuario de la sesión, en el orden en que CancelaApplication los lee:
    ''' clave, contraseña, la opción de la pantalla de cancelación que nombra el botón y, en el de tres, su tipo.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources
        Friend Const CannotLoadProgramForm As String = "No fue posible abrir el programa." & vbCrLf & "Detalles: {0}"
        Friend Const ProgramConfigurationError As String = "Error en la configuración del programa"
        Friend Const StartingAdminProcess As String = "Iniciando el proceso administrativo..."
        Friend Const PleaseWait As String = "Espere un momento por favor..."
        ''' <summary>{0} clave, {1} contraseña; la opción de la cancelación de facturas (CancelInvoicesForm).</summary>
        Friend Const StartProcess2Parameters As String = """{0}"" ""{1}"" -1043518358"
        ''' <summary>{0} clave, {1} contraseña, {2} el tipo de la pantalla de cancelaciones (CancellationForm).</summary>
        Friend Const StartProcess3Parameters As String = """{0}"" ""{1}"" OPCIONCN089 {2}"
    End Module
End Namespace
