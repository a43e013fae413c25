Imports LORVAVEX.MINETRA.Satelites.Facturak

Namespace BusinessLayer
    ''' <summary>
    ''' Objetos de la base del sistema que CancelaNET usa fuera de sus libros.
    ''' </summary>
    Public Module ModScriptCancelacion
        ''' <summary>
        ''' Crea, si falta, la función fnEstatusCancelacion, que da el nombre de un estatus de cancelación
        ''' (CLS_ComprobanteInfo.eEstatusCancelacion) para los reportes de cancelaciones.
        ''' </summary>
        Public Function ScriptCancelacion() As String
            Dim Casos As IEnumerable(Of String) = [Enum].GetValues(GetType(CLS_ComprobanteInfo.eEstatusCancelacion)).Cast(Of CLS_ComprobanteInfo.eEstatusCancelacion) _
                .Select(Function(e) String.Format("WHEN {0} THEN '{1}'", CInt(e), e))
            Return String.Format("CREATE FUNCTION IF NOT EXISTS fnEstatusCancelacion(pEstatus INT) RETURNS VARCHAR(50) DETERMINISTIC RETURN CASE pEstatus {0} ELSE '' END",
                                 String.Join(" ", Casos))
        End Function
    End Module
End Namespace
