Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.PROCNASA.DataAccess

Namespace DataLayer
    ''' <summary>
    ''' Acceso al libro Digital_DoctosTipos: los tipos de documento digital, cada uno bajo su clave padre.
    ''' </summary>
    Public Class CLS_DigitalDoctosTiposDAL
        Inherits CoreFoundation.CLS_BaseDataObject

        Private Function Consulta(ByVal Condicion As String) As String
            Dim Tabla As String = New CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = Me.ConnectionString}.GetHeaderTableName(BusinessLayer.CLS_DigitalDoctosTiposBAL.BookName)
            If String.IsNullOrEmpty(Tabla) Then Throw New Exception(String.Format("No se encontró la tabla {0}", BusinessLayer.CLS_DigitalDoctosTiposBAL.BookName))
            Return String.Format("SELECT Id AS {1}, {2}, {3}, {4}, {5} FROM {0} WHERE {6} ORDER BY {2}, {3}", Tabla, CLS_DigitalDoctosTiposInfo.FieldName.Id, CLS_DigitalDoctosTiposInfo.FieldName.ClavePadre,
                                 CLS_DigitalDoctosTiposInfo.FieldName.ClaveDocto, CLS_DigitalDoctosTiposInfo.FieldName.Descripcion, CLS_DigitalDoctosTiposInfo.FieldName.CveEquivalencia_ERP, Condicion)
        End Function

        Private Shared Function Entidad(ByVal r As DataRow) As CLS_DigitalDoctosTiposInfo
            ' Convert.ToString plus Trim turns DBNull into an empty string and drops padding, for
            ' example "AB  " becomes "AB".
            Return New CLS_DigitalDoctosTiposInfo With {.Id = CInt(r(CLS_DigitalDoctosTiposInfo.FieldName.Id)),
                .ClavePadre = Convert.ToString(r(CLS_DigitalDoctosTiposInfo.FieldName.ClavePadre)).Trim, .ClaveDocto = Convert.ToString(r(CLS_DigitalDoctosTiposInfo.FieldName.ClaveDocto)).Trim,
                .Descripcion = Convert.ToString(r(CLS_DigitalDoctosTiposInfo.FieldName.Descripcion)).Trim, .CveEquivalencia_ERP = Convert.ToString(r(CLS_DigitalDoctosTiposInfo.FieldName.CveEquivalencia_ERP)).Trim}
        End Function

        ''' <summary>Tipo de documento Id; Nothing cuando no está.</summary>
        Public Function GetEntityObject(ByVal Id As Integer) As CLS_DigitalDoctosTiposInfo
            Try
                ' Only the first matching row is mapped; no rows gives Nothing.
                Dim dt As DataTable = SqlHelper.ExecuteDatatable(Consulta("Id = @p0"), ConnectionString, Id)
                Return If(dt.Rows.Count = 0, Nothing, Entidad(dt.Rows(0)))
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_DigitalDoctosTiposDAL.GetEntityObject: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>Tipos cuyas claves y descripción coinciden con las que trae el filtro (las vacías no filtran).</summary>
        Public Function FindBy(ByVal Filtro As CLS_DigitalDoctosTiposInfo) As List(Of CLS_DigitalDoctosTiposInfo)
            Try
                ' A filter value that is empty after Trim matches every row, and the others need
                ' exact equality. Example: ClavePadre "A" with the other two empty returns every
                ' type under A. Column names here are written literally rather than taken from
                ' FieldName.
                Dim sql As String = Consulta("(@p0 = '' OR ClavePadre = @p0) AND (@p1 = '' OR ClaveDocto = @p1) AND (@p2 = '' OR Descripcion = @p2)")
                Dim dt As DataTable = SqlHelper.ExecuteDatatable(sql, ConnectionString, Filtro.ClavePadre.Trim, Filtro.ClaveDocto.Trim, Filtro.Descripcion.Trim)
                ' No match gives an empty list, not Nothing.
                Return dt.Rows.Cast(Of DataRow).Select(AddressOf Entidad).ToList
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_DigitalDoctosTiposDAL.FindBy: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>Todos los tipos, ordenados por clave padre.</summary>
        Public Function GetDocumentTiposTable() As DataTable
            Try
                ' "1 = 1" selects every row; the result is the raw table with the aliased columns,
                ' not entities.
                Return SqlHelper.ExecuteDatatable(Consulta("1 = 1"), ConnectionString)
            Catch ex As Exception
                ' The error is rethrown with the method name prefixed, as in the other methods.
                Throw New Exception(String.Format("CLS_DigitalDoctosTiposDAL.GetDocumentTiposTable: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
