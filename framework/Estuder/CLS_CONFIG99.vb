' Tabla dbCONFIG99 de Estuder: Id, SmtpServer VARCHAR(255), SmtpPort INT, SmtpLogin VARCHAR(255),
' SmtpPass VARCHAR(255), SmtpSSL TINYINT(1), AdministratorEmail VARCHAR(500).
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
    ''' <summary>
    ''' Configuración general de Estuder: servidor de correo y administradores.
    ''' </summary>
    Public Class CLS_EstuderConfigurationInfo
        Public Property SmtpServer As String
        Public Property SmtpPort As Integer
        Public Property SmtpLogin As String
        Public Property SmtpPass As String
        Public Property SmtpSSL As Boolean
        ''' <summary>Direcciones de los administradores separadas por ";".</summary>
        Public Property AdministratorEmail As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Estuder.DataLayer
    ''' <summary>
    ''' Acceso a la tabla dbCONFIG99 de Estuder.
    ''' </summary>
    Public Class CLS_CONFIG99

        ''' <summary>
        ''' Regresa la configuración, o Nothing cuando la tabla no tiene renglón.
        ''' </summary>
        Public Function GetConfig() As CLS_EstuderConfigurationInfo
            Try
                Dim dt As DataTable = SqlHelper.ExecuteDatatable("SELECT SmtpServer, SmtpPort, SmtpLogin, SmtpPass, SmtpSSL, AdministratorEmail FROM dbCONFIG99 ORDER BY Id", [GLOBAL].CONFIG.EstuderConnectionString)
                If dt.Rows.Count = 0 Then Return Nothing
                Dim r As DataRow = dt.Rows(0)
                Return New CLS_EstuderConfigurationInfo With {
                    .SmtpServer = Convert.ToString(r("SmtpServer")), .SmtpPort = If(IsDBNull(r("SmtpPort")), 0, CInt(r("SmtpPort"))),
                    .SmtpLogin = Convert.ToString(r("SmtpLogin")), .SmtpPass = Convert.ToString(r("SmtpPass")),
                    .SmtpSSL = Not IsDBNull(r("SmtpSSL")) AndAlso CBool(r("SmtpSSL")), .AdministratorEmail = Convert.ToString(r("AdministratorEmail"))}
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_CONFIG99.GetConfig: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
