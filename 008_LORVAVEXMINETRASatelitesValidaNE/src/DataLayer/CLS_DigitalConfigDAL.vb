Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace DataLayer
    ''' <summary>
    ''' Acceso al libro Digital_Config: la configuración del digitalizador (un documento).
    ''' </summary>
    Public Class CLS_DigitalConfigDAL

        ''' <summary>Primer documento del libro; Nothing cuando el libro no tiene ninguno.</summary>
        Public Shared Function GetEntityObject() As CLS_DigitalConfigInfo
            ' Resolves the header table of the book named by CLS_DigitalConfigBAL.BookName, reads
            ' all its rows and maps only the first one. Any error, including the missing-table
            ' one, is rethrown with the method name as prefix.
            Try
                Dim Tabla As String = SqlHelper.GetHeaderTableName(BusinessLayer.CLS_DigitalConfigBAL.BookName)
                If String.IsNullOrEmpty(Tabla) Then Throw New Exception(String.Format("No se encontró la tabla {0}", BusinessLayer.CLS_DigitalConfigBAL.BookName))
                ' Id is aliased to the entity's Id field name, so every column is read back by
                ' FieldName constants; the query runs on the system connection.
                Dim dt As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT Id AS {1}, {2}, {3} FROM {0} ORDER BY Id", Tabla, CLS_DigitalConfigInfo.FieldName.Id,
                                                                               CLS_DigitalConfigInfo.FieldName.DirectorioEntrada, CLS_DigitalConfigInfo.FieldName.FileExtension), [GLOBAL].CONFIG.SystemConnectionString)
                If dt.Rows.Count = 0 Then Return Nothing
                Dim r As DataRow = dt.Rows(0)
                ' Convert.ToString turns DBNull into an empty string, so a missing directory or
                ' extension never comes back as Nothing.
                Return New CLS_DigitalConfigInfo With {.Id = CInt(r(CLS_DigitalConfigInfo.FieldName.Id)),
                    .DirectorioEntrada = Convert.ToString(r(CLS_DigitalConfigInfo.FieldName.DirectorioEntrada)),
                    .FileExtension = Convert.ToString(r(CLS_DigitalConfigInfo.FieldName.FileExtension))}
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_DigitalConfigDAL.GetEntityObject: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
