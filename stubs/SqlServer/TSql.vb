' Stand-in for the T-SQL batch language of SQL Server, which MariaDB lacks: rewrites exactly the forms the
' installers' given statements use into MariaDB statements. The catalogue views and functions those
' statements read (sys.columns, syscolumns, sysobjects, OBJECT_ID, COL_LENGTH) are seed objects (db/70_validanet.sql).
'   IF <condition> BEGIN <statements> END   the condition is asked of the server; its statements stay only when it holds
'   ALTER TABLE t ALTER COLUMN c <type>     ALTER TABLE t MODIFY c <type>
'   SET LANGUAGE '...';                     dropped (dates are not parsed by language here)
'   [bit], [nvarchar](n), ...               the type without brackets
'   ISNULL(a, b)                            IFNULL(a, b)
'   statements on separate lines with no ";" between them   separated by ";"
Imports System.Text.RegularExpressions

Namespace LORVAVEX.PROCNASA.DataAccess
    Friend NotInheritable Class TSql
        Private Shared ReadOnly SiBloque As New Regex("\bIF\s+(?<cond>.+?)\s+BEGIN\b(?<cuerpo>.*?)\bEND\b", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Private Shared ReadOnly Idioma As New Regex("SET\s+LANGUAGE\s+'[^']*'\s*;?", RegexOptions.IgnoreCase)
        Private Shared ReadOnly AlterColumn As New Regex("\bALTER\s+COLUMN\b", RegexOptions.IgnoreCase)
        Private Shared ReadOnly TipoEntreCorchetes As New Regex("\[(bit|int|nvarchar|varchar|nchar|char|datetime|decimal|float|money)\]", RegexOptions.IgnoreCase)
        Private Shared ReadOnly EsNulo As New Regex("\bISNULL\s*\(", RegexOptions.IgnoreCase)
        Private Shared ReadOnly Inicio As New Regex("^\s*(UPDATE|INSERT|DELETE|ALTER|CREATE|DROP)\b", RegexOptions.IgnoreCase)

        ''' <summary>
        ''' Regresa el texto para MariaDB; Cumple evalúa una condición en el servidor. Un texto sin esas formas
        ''' regresa igual.
        ''' </summary>
        Public Shared Function Rewrite(ByVal Sql As String, ByVal Cumple As Func(Of String, Boolean)) As String
            If Sql Is Nothing OrElse Not Regex.IsMatch(Sql, "\bBEGIN\b|SET\s+LANGUAGE|ALTER\s+COLUMN|\[(bit|nvarchar)\]|\r?\n\s*(UPDATE|update|INSERT|DELETE)\b|\bISNULL\s*\(", RegexOptions.IgnoreCase) Then Return Sql
            ' Los procedimientos y funciones de MariaDB llevan sus propios BEGIN ... END: no se tocan.
            If Regex.IsMatch(Sql, "^\s*CREATE\s+(OR\s+REPLACE\s+)?(PROCEDURE|FUNCTION)\b", RegexOptions.IgnoreCase) Then Return Sql
            Dim Texto As String = Idioma.Replace(Sql, String.Empty)
            Texto = SiBloque.Replace(Texto, Function(m) If(Cumple(m.Groups("cond").Value), m.Groups("cuerpo").Value.TrimEnd & ";", String.Empty) & Environment.NewLine)
            Texto = AlterColumn.Replace(Texto, "MODIFY")
            Texto = TipoEntreCorchetes.Replace(Texto, "$1")
            Texto = EsNulo.Replace(Texto, "IFNULL(")
            Dim Instrucciones As New List(Of String)
            For Each Linea As String In Texto.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                If Instrucciones.Count > 0 AndAlso Inicio.IsMatch(Linea) AndAlso Not Instrucciones.Last.TrimEnd.EndsWith(";") Then Instrucciones(Instrucciones.Count - 1) &= ";"
                Instrucciones.Add(Linea)
            Next
            ' Un lote que se queda sin instrucciones (sus condiciones no se cumplieron) no hace nada.
            Dim Resultado As String = String.Join(Environment.NewLine, Instrucciones.Where(Function(l) l.Trim <> ";"))
            Return If(Resultado.Trim.Trim(";"c) = String.Empty, "DO 0", Resultado)
        End Function
    End Class
End Namespace
