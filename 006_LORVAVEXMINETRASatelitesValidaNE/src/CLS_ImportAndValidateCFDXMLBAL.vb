' Imports invoice XML files (CFD/CFDI) from a directory, validates each one, imports them, mails
' the results and closes the import session, while a server client polls for progress text.
' PerformReceiveCFDS drives the run: it loads the general and reception configuration into shared
' globals, fills the import table through CLS_ImportCFDBAL, calls Validate, then imports, logs,
' mails and saves. Validate either lets the importer check everything at once or sends each row to
' a web service, copying its verdict back through RefreshdtCFDIn. Log writes to a daily file and
' sets MessageToServerZero, which SZCliente_OnResquest returns as the progress value;
' ServerZeroConnect must run first for that polling to work.
Imports System.IO
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Facturak
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.BinaryCompresors
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports LORVAVEX.PROCNASA.GLOBAL

Public Class CLS_ImportAndValidateCFDXMLBAL

    ''' <summary>
    ''' Importer that owns the invoice table, the FTP flag and the import, mailing and session
    ''' calls; created anew on each PerformReceiveCFDS call.
    ''' </summary>
    Private ImportCFDBAL As CLS_ImportCFDBAL
    Private ImportCFD As CLS_ImportCFD
    Private SZCliente As CLS_ServerZeroClient
    ''' <summary>
    ''' Latest progress text, written by Log when IsRetro is True and read by SZCliente_OnResquest;
    ''' it starts empty, so a poll before any log line returns an empty description.
    ''' </summary>
    Private MessageToServerZero As String = String.Empty
    ''' <summary>
    ''' Reference to the importer's table, taken before files are loaded from the input directory;
    ''' Validate and RefreshdtCFDIn read and update rows through it.
    ''' </summary>
    Private dtCFDIn As DataTable

    ''Path donde se esta ejecutando este proceso.
    Private M_ExecutionPath As String
    Public Property ExecutionPath() As String
        Get
            Return Me.M_ExecutionPath
        End Get
        Set(value As String)
            Me.M_ExecutionPath = value
        End Set
    End Property

    ''' <summary>
    ''' Only GetProgressValue is answered with OK and the current progress text; any other request
    ''' type still gets a response carrying only its Id. Errors go to the log file without updating
    ''' the progress text.
    ''' </summary>
    Private Sub SZCliente_OnResquest(sender As CLS_ServerZeroClient, e As CLS_ServerZeroClient.Request)
        Try
            Dim l_objResponse As New CLS_ServerZeroClient.Response(e.Id)
            Select Case e.ResquestType
                Case CLS_ServerZeroClient.eRequestType.GetProgressValue
                    l_objResponse.OK = True
                    l_objResponse.Description = MessageToServerZero
            End Select
            sender.SendResponse(l_objResponse)
        Catch ex As Exception
            Log(String.Format("SZCliente_OnResquest: {0}", ex.Message), False)
        End Try
    End Sub

    ''' <summary>
    ''' An empty or blank Id falls back to a fixed identifier. The handler is attached before
    ''' Connect so requests arriving right after connecting are served. Failures are only logged, so
    ''' the process keeps running without the progress server.
    ''' </summary>
    Public Sub ServerZeroConnect(ByVal Id As String)
        Try
            'Datos para pedir comunicación con el Servidor Cero.
            Dim l_objClientInfo As New CLS_ServerZeroClient.Client_Info With {.Name = "Validar E importar Facturas",
                .Description = "Proceso para validar e importar facturas.",
                .Module = "ValidaNET",
                .Id = If(String.IsNullOrWhiteSpace(Id), "b9f2ea22-3cac-44ec-915d-421b6c28981c", Id),
                .Monitorable = False}
            SZCliente = New CLS_ServerZeroClient(l_objClientInfo)
            AddHandler SZCliente.OnResquest, AddressOf SZCliente_OnResquest
            SZCliente.Connect(My.Settings.ServerZeroHostName, My.Settings.ServerZeroPort, 1000)
        Catch ex As Exception
            Log(String.Format("ServerZeroConnect: {0}", ex.Message), False)
        End Try
    End Sub

    ''' <summary>
    ''' Safe to call when ServerZeroConnect never ran or failed; any error while disconnecting is
    ''' ignored.
    ''' </summary>
    Public Sub ServerZeroDisconnect()
        Try
            If SZCliente IsNot Nothing Then
                SZCliente.Disconnect()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' ParameterList(0) is parsed with CBool and becomes the FTP flag; e.g. {"True", "D:\Inbox"}
    ''' turns FTP on and reads D:\Inbox, while {"False"} reads the configured ImportInputDirectory.
    ''' A value CBool cannot parse throws, and every failure is rethrown with only its message,
    ''' prefixed "PerformReceiveCFDS: ".
    ''' </summary>
    Public Sub PerformReceiveCFDS(ParameterList As List(Of String))
        Try
            ImportCFD = New CLS_ImportCFD

            ''Tratar de obtener los parámetros.
            If ParameterList Is Nothing OrElse ParameterList.Count < 1 Then
                Throw New Exception("No se recibieron los parámetros necesarios: RECEIVECFD2 [ActivarFTP]")
            End If

            Log("Obteniendo la configuración y la interfaz...")
            ''Primero validamos que existan las configuraciones necesarias
            gGeneralConfig = New CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
            If gGeneralConfig Is Nothing Then
                Throw New Exception("No existe configuración general de facturak.")
            End If
            gInterfaseBetaConfig = New CLS_InterfaseBetaConfigBAL().LoadConfiguration()
            If gInterfaseBetaConfig Is Nothing Then
                Throw New Exception("No existe configuración de interfase recepción.")
            End If

            Log("Obteniendo las facturas...")
            ''Inicializo el importador del CFD
            ImportCFDBAL = New CLS_ImportCFDBAL(CLS_ComprobanteInfo.eCFDDirection.eIn, gGeneralConfig.ImportedDirectory, Facturak.eImportStatusCFD.NotImported)
            ImportCFDBAL.ActivarFTP = CBool(ParameterList(0).ToString)
            ''Traemos las facturas
            dtCFDIn = ImportCFDBAL.ImportCFDXMLTable

            ' A missing or blank second parameter falls back to the configured input directory; if
            ' the directory does not exist, no files are loaded and the run ends after the row
            ' check below.
            Dim psInputDirectory As String = If(ParameterList.Count > 1, ParameterList(1).ToString, String.Empty)
            If String.IsNullOrWhiteSpace(psInputDirectory) Then
                psInputDirectory = gGeneralConfig.ImportInputDirectory
            End If
            If Directory.Exists(psInputDirectory) Then
                ImportCFDBAL.LoadFilesFromDirectory(psInputDirectory)
            End If
            ' Validation, import, mailing and session saving run only when the table holds at
            ' least one row; otherwise the method returns without touching the session.
            If ImportCFDBAL IsNot Nothing AndAlso ImportCFDBAL.ImportCFDXMLTable IsNot Nothing AndAlso
                ImportCFDBAL.ImportCFDXMLTable.Rows.Count > 0 Then
                ''Validamos las facturas
                Log("Validando las facturas...")
                Validate(gGeneralConfig)

                Log("Realizando la importación de las facturas...")
                ''Realizamos la importación de las facturas
                ImportCFDBAL.ImportCFDs()

                Log("------------- Facturas-----------------")
                ' Each row is written only to the log file (IsRetro False), so the progress text
                ' keeps the header line above.
                For Each dr As DataRow In dtCFDIn.Rows
                    Log(String.Format(" UUID:{0} Validando:{1} Importando:{2} {3} Msj:{4} ", dr("UUID"), If(CBool(dr("IsValid")), "SI", "NO"), If(CBool(dr("Imported")), "SI", "NO"), Environment.NewLine, dr("ResultMessage")), False)
                Next

                'Aquí enviaré el resultado de la importación
                If gInterfaseBetaConfig IsNot Nothing Then
                    Log("Realizando el envio de correo...")
                    ''Primeramente enviamos a los proveedores
                    If gInterfaseBetaConfig.SendResultsToSuppliers Then
                        ImportCFD.SendResultsToSuppliers(ImportCFDBAL.ImportCFDXMLTable)
                    End If
                    If gInterfaseBetaConfig.SendResultEmail Then
                        ImportCFDBAL.SendResultsToAdmin(gInterfaseBetaConfig.EmailForResults, False)
                    End If
                End If

                Log("Guardando y terminando esta sesion...")
                Dim clsBitacora As New CLS_Bitacora
                clsBitacora.PushBitacora(99, CLS_BitacoraInfo.eType.Proceso, "INICIA: SaveAndFinishSesion")
                ' The session is closed only after validation, import and mailing, and the two log
                ' entries around it mark its start and end.
                ImportCFDBAL.SaveAndFinishSesion()

                clsBitacora.PushBitacora(99, CLS_BitacoraInfo.eType.Proceso, "TERMINA: SaveAndFinishSesion")

            End If
        Catch ex As Exception
            Throw New Exception(String.Format("PerformReceiveCFDS: {0}", ex.Message))
        End Try

    End Sub

    ''' <summary>
    ''' When ValidateXMLforWebService is off, the importer validates the whole table in one call.
    ''' When it is on, each row is copied into a one-row table and sent to the service, so a failure
    ''' on one invoice marks only that row invalid and the loop continues.
    ''' </summary>
    Private Sub Validate(ByVal gGeneralConfig As CLS_GeneralConfigInfo)
        Try
            Dim dtVal As DataTable
            Dim ItemCount As Integer = 1
            If Not gGeneralConfig.ValidateXMLforWebService Then
                ImportCFDBAL.ValidarSoloEnSAT = gGeneralConfig.ValidarSoloEnSAT
                ImportCFDBAL.ValidateSATRequirements()
            Else
                ''Realizamos la validación de requerimientos de SAT
                Dim FacturakServiceProxy As New CLS_FacturakServiceProxy
                'Asignamos el servicio activo
                FacturakServiceProxy.ActiveService = FacturakServiceProxy.FacturakServiceActive()
                For Each drCFDIn As DataRow In dtCFDIn.Rows
                    ' Progress-only message (file logging off), e.g. "Validando factura 2 de 5"
                    ' for the second of five rows.
                    Log(String.Format("Validando factura {0} de {1}", ItemCount, dtCFDIn.Rows.Count), True, False)
                    ' Clone copies the column schema only, so the service receives a table holding
                    ' just this invoice.
                    Dim dtCFDIn2 As DataTable = dtCFDIn.Clone
                    Dim drCFDIn2 As DataRow = dtCFDIn2.NewRow
                    drCFDIn2("num_doc") = drCFDIn("num_doc")
                    drCFDIn2("CreationDate") = drCFDIn("CreationDate")
                    drCFDIn2("CFDFileName") = drCFDIn("CFDFileName")
                    drCFDIn2("FileName") = drCFDIn("FileName")
                    drCFDIn2("CFDStruct") = drCFDIn("CFDStruct")
                    drCFDIn2("OriginalString") = drCFDIn("OriginalString")
                    drCFDIn2("Certificate") = drCFDIn("Certificate")
                    drCFDIn2("Folios") = drCFDIn("Folios")
                    drCFDIn2("DigitalSeal") = drCFDIn("DigitalSeal")
                    drCFDIn2("BasicContent") = drCFDIn("BasicContent")
                    drCFDIn2("IsValid") = drCFDIn("IsValid")
                    drCFDIn2("ResultMessage") = drCFDIn("ResultMessage")
                    drCFDIn2("Version") = drCFDIn("Version")
                    drCFDIn2("Imported") = drCFDIn("Imported")
                    drCFDIn2("InvoiceDate") = drCFDIn("InvoiceDate")
                    drCFDIn2("EmisorRFC") = drCFDIn("EmisorRFC")
                    drCFDIn2("EmisorRazonSocial") = drCFDIn("EmisorRazonSocial")
                    drCFDIn2("EmisorEmail") = drCFDIn("EmisorEmail")
                    drCFDIn2("ReceptorRFC") = drCFDIn("ReceptorRFC")
                    drCFDIn2("ReceptorRazonSocial") = drCFDIn("ReceptorRazonSocial")
                    drCFDIn2("Serie") = drCFDIn("Serie")
                    drCFDIn2("Folio") = drCFDIn("Folio")
                    drCFDIn2("UUID") = drCFDIn("UUID")
                    drCFDIn2("TotalAmount") = drCFDIn("TotalAmount")
                    drCFDIn2("Currency") = drCFDIn("Currency")
                    drCFDIn2("IsResultSent") = drCFDIn("IsResultSent")
                    ' A null IsActive or CFDDirection is replaced with False before sending to the
                    ' service.
                    drCFDIn2("IsActive") = IIf(Not IsDBNull(drCFDIn("IsActive")), drCFDIn("IsActive"), False)
                    drCFDIn2("CFDDirection") = IIf(Not IsDBNull(drCFDIn("CFDDirection")), drCFDIn("CFDDirection"), False)
                    ' The XML text goes through EliminaCaracteresEspeciales before it is sent; the
                    ' row in dtCFDIn keeps its original XML.
                    drCFDIn2("CFDXMLString") = ImportCFDBAL.EliminaCaracteresEspeciales(CStr(drCFDIn("CFDXMLString")))
                    drCFDIn2("Complemento") = drCFDIn("Complemento") 'Para la validaciones del Vehiculo
                    dtCFDIn2.Rows.Add(drCFDIn2)

                    Try
                        ' ValidarSoloEnSAT selects the SAT-only web service check; otherwise the
                        ' detailed check runs. Either result is copied back by file name.
                        If gGeneralConfig.ValidarSoloEnSAT Then
                            dtVal = FacturakServiceProxy.ValidateSATRequirementsWebService(CLS_ComprobanteInfo.eCFDDirection.eIn, gGeneralConfig.ImportedDirectory, Facturak.FacturakService.eImportStatusCFD.NotImported, dtCFDIn2)
                        Else
                            dtVal = FacturakServiceProxy.ValidateSATRequirementsDetallado(CLS_ComprobanteInfo.eCFDDirection.eIn, gGeneralConfig.ImportedDirectory, Facturak.FacturakService.eImportStatusCFD.NotImported, dtCFDIn2)
                        End If
                        RefreshdtCFDIn(dtVal, CStr(drCFDIn2("FileName")))

                        Dim sFilePDF As String = ""
                        ' The PDF path is the XML path with its extension replaced, e.g.
                        ' C:\In\A1.xml gives C:\In\A1.pdf.
                        sFilePDF = $"{Path.Combine(Path.GetDirectoryName(CStr(drCFDIn2("CFDFileName"))), Path.GetFileNameWithoutExtension(CStr(drCFDIn2("CFDFileName"))))}.pdf"

                        ''Validamos que se haya recibido el PDF
                        If gGeneralConfig.IsPDFRequired AndAlso Not File.Exists(sFilePDF) Then
                            drCFDIn("IsValid") = False
                            drCFDIn("ResultMessage") = "PDF No Se recibio con el mismo nombre del XML"
                        End If
                        drCFDIn("Imported") = 0
                        drCFDIn2("IsResultSent") = DBNull.Value

                        ' For a valid invoice with FTP on, the PDF is copied to an FTP folder
                        ' named after the issuer RFC beside the XML, e.g. C:\In\A1.xml from issuer
                        ' X gives C:\In\FTP\X.
                        If CBool(drCFDIn("IsValid")) AndAlso ImportCFDBAL.ActivarFTP Then
                            Dim sFile As String = CStr(drCFDIn("CFDFileName"))
                            Dim sFileFTPDirectory As String = Path.Combine(Path.GetDirectoryName(CStr(drCFDIn("CFDFileName"))), "FTP", CStr(drCFDIn("EmisorRFC")))
                            If File.Exists(sFilePDF) Then
                                ' The path is uppercased before copying, so the copied file name
                                ' is uppercase as well.
                                CopyFileToDirectory(sFilePDF.ToUpper, sFileFTPDirectory)
                            End If
                        End If

                    Catch ex As Exception
                        ' Any error in the service call, refresh or copy marks this invoice
                        ' invalid with the error text and leaves it not imported.
                        drCFDIn("IsValid") = False
                        drCFDIn("ResultMessage") = ex.Message
                        drCFDIn("Imported") = 0
                        drCFDIn2("IsResultSent") = DBNull.Value
                    End Try

                    ''COMPARACION 2017....
                    If LORVAVEX.PROCNASA.GLOBAL.CONFIG.LicenseSerial = "SIT9-3012-1K30-0001" Then
                        Dim oClsCompania As CLS_CompaniaInfo
                        Dim oClsComp As CLS_CompaniaBAL
                        oClsComp = New CLS_CompaniaBAL()
                        oClsCompania = oClsComp.GetCompaniaInfo()

                        For Each drCFDval As DataRow In dtCFDIn.Rows

                            ' A row addressed to this company's RFC is rejected when its receiver
                            ' name differs after removing commas and periods from both sides; e.g.
                            ' "X, S.A." and "X SA" match.
                            If (drCFDval("ReceptorRFC") = oClsCompania.Rfc) AndAlso Not (drCFDval("ReceptorRazonSocial").ToString.Replace(",", "").Replace(".", "") = oClsCompania.RazonSocial.Replace(",", "").Replace(".", "")) Then
                                If drCFDval.Table.Columns.Contains("BasicContent") Then
                                    drCFDval("BasicContent") = False
                                End If
                                drCFDval("IsValid") = False
                                drCFDval("ResultMessage") = "La Razon Social " + drCFDval("ReceptorRazonSocial") + " es diferente a " + oClsCompania.RazonSocial
                                drCFDval("Imported") = 0
                            End If

                        Next
                    End If

                    ItemCount += 1
                Next
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("Validate: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Copies the first row of the service result onto each dtCFDIn row whose FileName matches; a
    ''' Nothing result leaves the rows unchanged. Complemento is copied only when the result has
    ''' that column.
    ''' </summary>
    Private Sub RefreshdtCFDIn(ByVal dtCFDInRows As DataTable, ByVal FileName As String)
        Dim oDrCFDIn() As DataRow
        If dtCFDInRows IsNot Nothing Then
            ' Single quotes are doubled for the Select filter, so a name like O'Neil.xml becomes
            ' 'O''Neil.xml' instead of breaking the expression.
            oDrCFDIn = dtCFDIn.Select(String.Format("Filename = '{0}'", If(FileName, String.Empty).Replace("'", "''")))
            For Each od As DataRow In oDrCFDIn
                od("CFDStruct") = dtCFDInRows.Rows(0)("CFDStruct")
                od("OriginalString") = dtCFDInRows.Rows(0)("OriginalString")
                od("Certificate") = dtCFDInRows.Rows(0)("Certificate")
                od("Folios") = dtCFDInRows.Rows(0)("Folios")
                od("DigitalSeal") = dtCFDInRows.Rows(0)("DigitalSeal")
                od("BasicContent") = dtCFDInRows.Rows(0)("BasicContent")
                od("IsValid") = dtCFDInRows.Rows(0)("IsValid")
                od("ResultMessage") = dtCFDInRows.Rows(0)("ResultMessage")
                od("Version") = dtCFDInRows.Rows(0)("Version")
                od("Imported") = dtCFDInRows.Rows(0)("Imported")
                od("InvoiceDate") = dtCFDInRows.Rows(0)("InvoiceDate")
                od("EmisorRFC") = dtCFDInRows.Rows(0)("EmisorRFC")
                od("EmisorRazonSocial") = dtCFDInRows.Rows(0)("EmisorRazonSocial")
                od("EmisorEmail") = dtCFDInRows.Rows(0)("EmisorEmail")
                od("ReceptorRFC") = dtCFDInRows.Rows(0)("ReceptorRFC")
                od("ReceptorRazonSocial") = dtCFDInRows.Rows(0)("ReceptorRazonSocial")
                od("Serie") = dtCFDInRows.Rows(0)("Serie")
                od("Folio") = dtCFDInRows.Rows(0)("Folio")
                od("UUID") = dtCFDInRows.Rows(0)("UUID")
                od("TotalAmount") = dtCFDInRows.Rows(0)("TotalAmount")
                od("Currency") = dtCFDInRows.Rows(0)("Currency")
                od("IsResultSent") = dtCFDInRows.Rows(0)("IsResultSent")
                od("IsActive") = dtCFDInRows.Rows(0)("IsActive")
                od("CFDDirection") = dtCFDInRows.Rows(0)("CFDDirection")
                If dtCFDInRows.Columns.Contains("Complemento") Then od("Complemento") = dtCFDInRows.Rows(0)("Complemento") 'Complemento de Vehiculo
            Next
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when the target directory is empty or the source file is missing, and creates
    ''' the target directory when needed.
    ''' </summary>
    Private Sub CopyFileToDirectory(ByVal FileName As String, ByVal TargetDirectory As String)
        Try
            If Not String.IsNullOrEmpty(TargetDirectory) And File.Exists(FileName) Then
                Dim oFile As New IO.FileInfo(FileName)
                ''Verificamos que exista el directorio
                If Not Directory.Exists(TargetDirectory) Then
                    Directory.CreateDirectory(TargetDirectory)
                End If

                Dim strFileName As String = IO.Path.Combine(TargetDirectory, oFile.Name)
                ' The case-insensitive comparison skips copying a file onto itself. An existing
                ' target is deleted first because File.Copy without overwrite fails when the
                ' target exists.
                If String.Compare(FileName, strFileName, True) <> 0 Then
                    If IO.File.Exists(strFileName) Then
                        File.Delete(strFileName)
                    End If
                    File.Copy(FileName, strFileName)
                End If
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("CopyFileToDirectory: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Shorthand that both sets the progress text and writes to the log file.
    ''' </summary>
    Private Sub Log(ByVal msg As String)
        Log(msg, True, True)
    End Sub

    ''' <summary>
    ''' IsRetro updates the text returned to progress polls; IsRegist appends a timestamped line to
    ''' ExecutionPath\ValidaNetTemp, with one LOG_yyyyMMdd.txt file per calendar day. Any failure,
    ''' such as an unset ExecutionPath, is written to the console and never reaches the caller.
    ''' </summary>
    Private Sub Log(ByVal msg As String, ByVal IsRetro As Boolean, Optional IsRegist As Boolean = True)
        Try
            If IsRetro Then
                MessageToServerZero = msg.Trim
            End If
            If IsRegist Then
                Dim l_strFileDirectory As String = Path.Combine(ExecutionPath, "ValidaNetTemp")
                If Not Directory.Exists(l_strFileDirectory) Then
                    Directory.CreateDirectory(l_strFileDirectory)
                End If
                Dim l_strFileLocation As String = Path.Combine(l_strFileDirectory, String.Format("LOG_{0}.txt", DateTime.Now.ToString("yyyyMMdd")))
                Dim l_strComments As String = String.Format("{0} - {1}{2}", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss fff"), msg, Environment.NewLine)
                File.AppendAllText(l_strFileLocation, l_strComments)
            End If
        Catch ex As Exception
            Console.WriteLine(String.Format("LOG: {0}", ex.Message))
            ''No hacemos nada, no debe ser un problema
        End Try
    End Sub

End Class
