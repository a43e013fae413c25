Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace BusinessLayer
    Partial Public Class CLS_ClasificacionUsuario_BAL
        ''' <summary>
        ''' Clasificaciones a las que pertenece el usuario (su clave en el detalle), con sus usuarios. Sin el libro de
        ''' clasificaciones instalado, ninguna.
        ''' </summary>
        Public Function GetUserClassifications(ByVal Usuario As String) As List(Of CLS_ClasificacionUsuario_Info)
            Try
                Dim cs As String = [GLOBAL].CONFIG.SystemConnectionString
                ' The detail table is named by appending "Detalle" to this header table name, the
                ' same naming that GetEntityObject and Save use through Tabla.
                Dim Encabezados As String = New CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = cs}.GetHeaderTableName(BookName)
                ' An empty name means the classification book is not installed, so the method
                ' returns an empty list instead of querying a table that does not exist.
                If String.IsNullOrEmpty(Encabezados) Then Return New List(Of CLS_ClasificacionUsuario_Info)
                ' DISTINCT stops a user listed twice under one header from returning that
                ' classification twice. Each Id is reloaded through GetEntityObject, and any Id
                ' whose header row is gone comes back as Nothing and is dropped.
                Return SqlHelper.ExecuteDatatable(String.Format("SELECT DISTINCT IdEncabezado FROM {0}Detalle WHERE Usuario = @p0", Encabezados), cs, Usuario).Rows.Cast(Of DataRow) _
                    .Select(Function(r) GetEntityObject(CInt(r("IdEncabezado")))).Where(Function(c) c IsNot Nothing).ToList
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ClasificacionUsuario_BAL.GetUserClassifications: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
