' Shows and saves the application's general configuration, which is held in the shared
' MOD_General.gGeneralConfig. On load the form creates the CLS_GeneralConfigBAL logic object,
' loads the configuration into the shared field and fills the provider combo and production check
' from it. Saving validates first, then copies the controls back into the shared configuration,
' passes it to the logic object's Save and closes the form. The bEnableEvents flag keeps a second
' click from starting another save while one is running.
Imports DevExpress.Utils
Imports LORVAVEX.MINETRA.CoreFoundation
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports System.ComponentModel

''' <summary>
''' Formulario
''' </summary>
Public NotInheritable Class GeneralConfigForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    ''' <summary>
    ''' Created in the load handler and used by the save handler, so saving relies on the load
    ''' having reached this assignment.
    ''' </summary>
    Public GeneralConfigLogic As CLS_GeneralConfigBAL

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub GuardarciasForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.FormNameBarStaticItem.Caption = Me.Name

            GeneralConfigLogic = New CLS_GeneralConfigBAL
            ' The shared configuration is replaced before the controls are filled, so
            ' CargarInformacion reads the freshly loaded values.
            MOD_General.gGeneralConfig = GeneralConfigLogic.LoadGeneralConfiguracion()

            Call CargarInformacion()

        Catch ex As Exception
            MessageBox.Show(String.Format("Ocurrió un error al mostrar la configuración." & vbCrLf & _
                                          "Detalle: {0}", ex.Message), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub item_onClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles SaveItem.ItemClick
        ' The flag stays cleared for the whole save and is restored in Finally, even when
        ' validation fails or Save throws.
        If bEnableEvents = True Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor

            ' A new wait-form manager is made on each click, but the wait form is shown only after
            ' validation passes.
            Dim SplashScreenForm As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)

            Try
                If ValidarInformacion() = True Then
                    SplashScreenForm.ShowWaitForm()
                    SplashScreenForm.SetWaitFormCaption("Guardando información")
                    SplashScreenForm.SetWaitFormDescription("Guardando configuración de la aplicación...")

                    SetProgramMessage("Guardando configuración de la aplicación...")
                    ' Copying the controls into the shared configuration before Save makes Save
                    ' write what the user sees on screen.
                    InterfazAUsuario()
                    GeneralConfigLogic.Save(MOD_General.gGeneralConfig)

                    If SplashScreenForm.IsSplashFormVisible = True Then SplashScreenForm.CloseWaitForm()
                    MessageBox.Show("Se guardó la configuración satisfactoriamente." _
                                    , Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The form closes only after a successful save, so a failed validation or an
                    ' error leaves it open for correction.
                    Me.Close()
                End If
            Catch ex As Exception
                If SplashScreenForm.IsSplashFormVisible = True Then SplashScreenForm.CloseWaitForm()
                MessageBox.Show(String.Format("Ocurrió un error al guardar la configuración." & vbCrLf & _
                                              "Detalle: {0}", ex.Message), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                ' Finally closes the wait form again, which also covers the validation-failed path
                ' where it was never shown.
                If SplashScreenForm.IsSplashFormVisible = True Then SplashScreenForm.CloseWaitForm()
                SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    Private Sub CargarInformacion()
        Try
            Dim Items() As String = [Enum].GetNames(GetType(CLS_GeneralConfigInfo.ePSECFDI))
            PsecfdiCombo.Properties.Items.AddRange(Items)
            ' The combo lists the enum names in declaration order, so the stored PSECFDIconsultas
            ' number is used directly as the index; a stored 2 selects the third name.
            PsecfdiCombo.SelectedIndex = MOD_General.gGeneralConfig.PSECFDIconsultas

            CfdiProductionCheck.Checked = MOD_General.gGeneralConfig.CFDIEnProduccion

        Catch ex As Exception
            MessageBox.Show(String.Format("Ocurrió un error al mostrar la información." & vbCrLf & _
                                             "Detalle: {0}", ex.Message), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub InterfazAUsuario()
        Try
            Dim Items() As String = [Enum].GetNames(GetType(CLS_GeneralConfigInfo.ePSECFDI))
            ' Stores the selected index as the number, the reverse of the mapping in
            ' CargarInformacion.
            MOD_General.gGeneralConfig.PSECFDIconsultas = PsecfdiCombo.SelectedIndex

            MOD_General.gGeneralConfig.CFDIEnProduccion = CfdiProductionCheck.Checked

        Catch ex As Exception
            MessageBox.Show(String.Format("Ocurrió un error al recuperar la información." & vbCrLf & _
                                             "Detalle: {0}", ex.Message), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' On a rule failure it marks and focuses the combo, shows a message and returns False; any
    ''' exception is rethrown with a wrapped message that the save handler's Catch displays.
    ''' </summary>
    Private Function ValidarInformacion() As Boolean
        Try
            ' Clearing first drops marks left by a previous failed attempt.
            ValidationErrors.Clear()

            ' An index of -1 means nothing is selected.
            If PsecfdiCombo.SelectedIndex < 0 Then
                PsecfdiCombo.Focus()
                ValidationErrors.SetError(PsecfdiCombo, "Seleccione una opción válida.")
                MessageBox.Show("No ha seleccionado el proveedor de timbrado para validar los comprobantes." &
                            vbCrLf & "Para continuar seleccione un proveedor", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            ElseIf PsecfdiCombo.SelectedIndex <> 7 Then
                PsecfdiCombo.Focus()
                ValidationErrors.SetError(PsecfdiCombo, "Comprobantes sólo pueden ser validados en development o prod.")
                MessageBox.Show("El validador de comprobantes debe ser un proveedor de timbrado." &
                            vbCrLf & "Para continuar seleccione un proveedor válido", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw New Exception(String.Format("Ocurrió un error al validar la información. Detalle: {0}", ex.Message))
        End Try
    End Function

End Class
