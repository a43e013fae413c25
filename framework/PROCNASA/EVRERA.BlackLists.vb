Namespace LORVAVEX.EVRERA
    ''' <summary>Funciones de PROCNASA (la ayuda F4) con el nombre de EVRERA.</summary>
    Public Class Funciones
        Inherits PROCNASA.Funciones
    End Class
End Namespace
