Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
    Partial Public Class CLS_Project
        ''' <summary>
        ''' Regresa todos los proyectos registrados en la tabla Proyectos del sistema, ordenados por Id.
        ''' </summary>
        Public Function DeserializeProjects() As List(Of CLS_ProjectInfo)
            Try
                ' An empty Proyectos table yields an empty list; the ORDER BY gives the list its
                ' order.
                Dim dt As DataTable = SqlHelper.ExecuteDatatable("SELECT * FROM Proyectos ORDER BY Id", [GLOBAL].CONFIG.SystemConnectionString)
                ' Desde gets Nothing for properties with no matching column, so those properties
                ' keep their defaults; DBNull values are also skipped.
                Return dt.Rows.Cast(Of DataRow).Select(Function(r) CLS_ProjectInfo.Desde(Function(n) If(dt.Columns.Contains(n), r(n), Nothing))).ToList
            Catch ex As Exception
                ' Only the message moves to the new exception, prefixed with the method name.
                Throw New Exception(String.Format("CLS_Project.DeserializeProjects: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
