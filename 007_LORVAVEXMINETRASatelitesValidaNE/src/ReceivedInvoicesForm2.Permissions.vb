' Reads the current user's permissions and the general configuration, then shows, hides or enables
' ribbon items, buttons and a grid column on the received-invoices form. The same code also offers
' two helpers that each work on one receipt. EsVigenteAnteSAT asks the ConsultaCFDI service for a
' receipt's status and treats any status other than "CANCELADO" as current. ActualizaEnGuardata
' runs only when automatic sending to Guardata is configured; it reaches the project's database
' through the license proxy and then either updates the receipt's existing gMaestra record or
' starts a cancellation or importation. It records the outcome in the CanceladoEnGuardata and
' seActualizoEnGuardata fields, and each method shows its failures in a message box instead of
' throwing them.
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.PROCNASA.DataAccess

Partial Public Class ReceivedInvoicesForm2
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    ''' <summary>
    ''' Stores the permission array in the form's FacturakPermissions field, where other code can
    ''' read it after this runs. Entries 0, 1 and 2 are read by position, and entry 0 drives the
    ''' status ribbon group, the paid item and the paid-image column together, so those three stay
    ''' in step.
    ''' </summary>
    Private Sub LoadUserPermissions()
        Try
            Dim oCLS_PermissionBAL As New LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.CLS_PermissionBAL
            FacturakPermissions = oCLS_PermissionBAL.GetUserPermissionsOverValidaNET

            ' When the call returns Nothing, every control keeps its designer state.
            If FacturakPermissions IsNot Nothing Then
                EstatusRibbonPageGroup.Visible = FacturakPermissions(0)
                ' IIf returns Object, so the Boolean entry chooses between Always and Never at run
                ' time.
                sbiPagado.Visibility = IIf(FacturakPermissions(0), DevExpress.XtraBars.BarItemVisibility.Always, DevExpress.XtraBars.BarItemVisibility.Never)
                iCancelEstatusPaid.Visibility = IIf(FacturakPermissions(2), DevExpress.XtraBars.BarItemVisibility.Always, DevExpress.XtraBars.BarItemVisibility.Never)
                GridColumnPagadoImage.Visible = FacturakPermissions(0)

                CancelBarButtonItem.Enabled = FacturakPermissions(1)
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("LoadUserPermissions: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Changes are made only when a configuration loads with a positive Id. The Guardata group is
    ''' made visible here but never hidden, so it keeps its earlier state when IdGuardataProject is
    ''' zero or less.
    ''' </summary>
    Private Sub VerifyExtraModulesAndOptionsConfiguration()
        Try
            Dim GeneralSetting As CLS_GeneralConfigInfo = New LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
            If (Not (GeneralSetting) Is Nothing AndAlso GeneralSetting.Id > 0) Then
                If (GeneralSetting.IdGuardataProject > 0) Then
                    ' Kept on the form so later Guardata actions know which project to use.
                    Me.IdGuardataProject = GeneralSetting.IdGuardataProject
                    GuardataRibbonPageGroup.Visible = True
                End If

                If GeneralSetting.IsDigitalizadorValidaNET Then
                    DigitalizacionBarButtonItem.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                Else
                    DigitalizacionBarButtonItem.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("VerifyExtraModulesConfiguration: {0}", ex.Message))
        End Try
    End Sub
    ''' <summary>
    ''' The result starts as False and stays False when the service returns Nothing or throws, so a
    ''' failed query counts as not current. A status of " cancelado " is trimmed and upper-cased
    ''' before the comparison; any other status, including an empty one, gives True.
    ''' </summary>
    Function EsVigenteAnteSAT(ComprobanteInfo As LORVAVEX.MINETRA.Satelites.Facturak.CLS_ComprobanteInfo) As Boolean
        Dim result As Boolean = False
        Try
            ' The Using block disposes of the service client after its single query, even when the
            ' query throws.
            Using objSATconsult As New LORVAVEX.MINETRA.Satelites.Facturak.ConsultaCFDI.ConsultaCFDIServiceClient
                ' Issuer, receiver, total and UUID go into one query string. The total is
                ' formatted with six decimals, so 1234.5 becomes "1234.500000". Both the issuer
                ' and receiver RFC have "&" replaced with "&amp;".
                Dim sCadenaQRCode As String = String.Format("?re={0}&rr={1}&tt={2}&id={3}", ComprobanteInfo.EmisorRFC.Replace("&", "&amp;"), ComprobanteInfo.ReceptorRfc.Replace("&", "&amp;"), Convert.ToDecimal(ComprobanteInfo.Total).ToString("F6"), ComprobanteInfo.UUID.ToString.Trim)
                Dim acuseInfo As LORVAVEX.MINETRA.Satelites.Facturak.ConsultaCFDI.Acuse
                acuseInfo = objSATconsult.Consulta(sCadenaQRCode)
                If Not (acuseInfo Is Nothing) Then
                    If acuseInfo.Estado.Trim.ToUpper = "CANCELADO" Then
                        result = False
                    Else
                        result = True
                    End If
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Informacion", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        Return result
    End Function

    Function ActualizaEnGuardata(ComprobanteInfo As LORVAVEX.MINETRA.Satelites.Facturak.CLS_ComprobanteInfo) As Integer
        ' Both flags are reset first, so a caller reading them after a skipped or failed run sees
        ' False.
        CanceladoEnGuardata = False
        seActualizoEnGuardata = False
        Dim GeneralSetting As CLS_GeneralConfigInfo = New LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()

        ' When there is no configuration, no positive project id or automatic sending is off,
        ' nothing runs and both flags stay False.
        If ((Not GeneralSetting Is Nothing) AndAlso (GeneralSetting.IdGuardataProject > 0) AndAlso (GeneralSetting.IsAutomaticSending2Guardata)) _
        Then
            Dim LicenseProxy As New CLS_LicenseServiceProxy()
            LicenseProxy.LicenseServiceActive()
            Dim oProjectInfo As CLS_ProjectInfo = LicenseProxy.GetProject(GeneralSetting.IdGuardataProject)
            ' The connection string is built from the project's eBook server, user, password and
            ' database, and it is used for the lookup as well as for any cancellation or
            ' importation.
            Dim CadenaSQL As String = SqlHelper.BuildSQLConnectionString(oProjectInfo.EbookServer, oProjectInfo.EbookUser, _
                                                                        oProjectInfo.EbookPassword, oProjectInfo.EbookDatabase)

            Dim Interfaz2Guardata As New LORVAVEX.MINETRA.Satelites.Facturak.Business.CLS_IoXMLBAL.CLS_Interface2GuardataCore
            Dim [Interface] As New CLS_Interface2Guardata
            Dim Interactions As Integer = 0
            Try
                Dim oCLS_gMaestraBAL As New LORVAVEX.MINETRA.Satelites.Facturak.Business.CLS_gMaestraBAL
                Dim CLS_gMaestraInfo As New LORVAVEX.MINETRA.Satelites.Facturak.Entity.CLS_gMaestraInfo
                CLS_gMaestraInfo = oCLS_gMaestraBAL.GetEntityObjectsByUUID(ComprobanteInfo.UUID, CadenaSQL)

                ' A record with ID above 0 is updated in place and saved, and a log entry is named
                ' from Serie and Folio; for example, Serie "A" and Folio "15" give "A15.xml".
                If Not CLS_gMaestraInfo Is Nothing AndAlso CLS_gMaestraInfo.ID > 0 Then
                    If ComprobanteInfo.IsCancelled Then
                        CLS_gMaestraInfo.Cancelado = True
                        CLS_gMaestraInfo.Informacion = "Cancelado"
                        oCLS_gMaestraBAL.Save(CLS_gMaestraInfo, Nothing, Nothing, CadenaSQL)
                        LORVAVEX.MINETRA.Satelites.Facturak.Business.CLS_BitacoraBAL.PushBitacora("Canceladas", String.Format("{0}{1}.xml", _
                                                                                         CLS_gMaestraInfo.Serie, CLS_gMaestraInfo.Folio), _
                                                                                         "", 0, "Cancelada OK", CLS_gMaestraInfo.Origen, "")
                        CanceladoEnGuardata = True
                    Else
                        CLS_gMaestraInfo.Cancelado = False
                        CLS_gMaestraInfo.Informacion = "Documento Valido."
                        oCLS_gMaestraBAL.Save(CLS_gMaestraInfo, Nothing, Nothing, CadenaSQL)
                        LORVAVEX.MINETRA.Satelites.Facturak.Business.CLS_BitacoraBAL.PushBitacora("Envío a Guardata", String.Format("{0}{1}.xml", _
                                                                                         CLS_gMaestraInfo.Serie, CLS_gMaestraInfo.Folio), _
                                                                                         "", 0, "Cancelada OK", CLS_gMaestraInfo.Origen, "")
                        CanceladoEnGuardata = False
                    End If
                ElseIf ComprobanteInfo.IsCancelled Then
                    [Interface].StartCancelacion(ComprobanteInfo.UUID, _
                                               CadenaSQL, SplashScreenManager1, "Proveedores", Interactions)
                    CanceladoEnGuardata = True
                Else
                    [Interface].StartImportation(ComprobanteInfo.UUID, _
                                               CadenaSQL, SplashScreenManager1, "Proveedores", Interactions)
                    CanceladoEnGuardata = False
                End If
                ' Set to True only when the chosen branch finishes without an exception.
                seActualizoEnGuardata = True
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Informacion", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Function

End Class
