' Edits which users belong to a user classification, keeping the current member list in an
' in-memory DataTable bound to the grid. A classification is picked through the UserEdit button,
' which stores its Id_ in UserEdit.Tag and reloads the table. Add, delete and save act on that
' table, and the save writes the whole list back through CLS_ClasificacionUsuario_BAL.
' xbHuboCambios tracks unsaved edits so that switching classification or closing can offer a save
' first. Each handler is guarded by bEnableEvents, which it clears while working and restores in
' Finally, so events raised during the work are ignored.
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns
Imports LORVAVEX.MINETRA.WinForms
Imports DevExpress.XtraLayout
Imports DevExpress.XtraEditors.Controls
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.BusinessLayer
Imports LORVAVEX.PROCNASA

Public NotInheritable Class UserClassificationForm
    Inherits eBookGeneralRibbonForm
    ''' <summary>
    ''' Created on Load with two untyped, and therefore String, columns Usuario_ and Nombre_, and
    ''' bound to the grid; each row is one member user of the selected classification.
    ''' </summary>
    Dim xdtTabla As DataTable
    ''' <summary>
    ''' Set by add and delete; cleared after a successful save or a fresh load, and read before
    ''' switching classification or closing.
    ''' </summary>
    Dim xbHuboCambios As Boolean

    Sub New()
        InitializeComponent()
    End Sub

    Private Sub On_Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Guard shared by all handlers: work runs only when the flag is True. An Exit Sub inside
        ' the Try still passes through Finally, so the flag is always restored.
        If Me.bEnableEvents Then
            Me.bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                'Obtener Nombre del Formulario
                Me.FormNameBarStaticItem.Caption = Me.Name
                Me.xdtTabla = New DataTable
                Me.xdtTabla.Columns.Add("Usuario_")
                Me.xdtTabla.Columns.Add("Nombre_")
                Me.UsersGrid.DataSource = Me.xdtTabla
            Catch ex As Exception
                MessageBox.Show(String.Format("Error al iniciar Bitácora de errores. Nota: {0}.", ex.Message), "Cancela.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                Me.SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                Me.bEnableEvents = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adds one user chosen from the full user list, refusing duplicates already in the table.
    ''' </summary>
    Private Sub On_btn_NuevoOTClasificacionUsuario_Click(sender As System.Object, e As System.EventArgs) Handles AddButton.Click
        If Me.bEnableEvents Then
            Me.bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                Me.SetProgramMessage("Añadiendo Usuario.")
                ' UserEdit.Tag holds the selected classification's Id_, or is empty or Nothing
                ' when none is chosen; adding is blocked until one is picked.
                If String.IsNullOrWhiteSpace(UserEdit.Tag) Then
                    MessageBox.Show("Primero Seleccione la Clasificacion Usuario a la que le desea agregar Usuarios.", "Cancela.Net", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' A returned row is read for Usuario_ and Nombre_; Nothing means no choice was
                ' made, and nothing is added.
                Dim ldrUsuarios As DataRow = Funciones.ayudaF4x_(Classes.CLS_USUARIO.GetAllUsuario_(), String.Empty, "00000000-0000-0000-0000-000000000000", "Usuario_", "Usuario", "Nombre_", "Nombre", String.Empty, String.Empty, String.Empty, String.Empty)
                If ldrUsuarios IsNot Nothing Then
                    ' Single quotes are doubled for the DataTable filter syntax, so O'Neil becomes
                    ' 'O''Neil' and does not break the expression.
                    Dim ldrExistentes() As DataRow = Me.xdtTabla.Select(String.Format("Usuario_ = '{0}'", ldrUsuarios("Usuario_").ToString.Replace("'", "''")))
                    If ldrExistentes IsNot Nothing AndAlso ldrExistentes.Length > 0 Then
                        MessageBox.Show(String.Format("El Usuario: '{0}' ya se encontraba en la relación.", ldrUsuarios("Nombre_").ToString.Trim), "Cancela.Net", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Me.xdtTabla.Rows.Add(New Object() {ldrUsuarios("Usuario_").ToString.Trim, ldrUsuarios("Nombre_").ToString.Trim})
                        Me.xbHuboCambios = True
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("Error al añadir Usuario. Nota: {0}.", ex.Message), "Cancela.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                Me.SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                Me.bEnableEvents = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Removes a selected user from the table after confirmation.
    ''' </summary>
    Private Sub On_btn_EliminaOTClasificacionUsuario_Click(sender As System.Object, e As System.EventArgs) Handles DeleteButton.Click
        If Me.bEnableEvents Then
            Me.bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                Me.SetProgramMessage("Eliminando Usuario.")
                Dim larSelectedRows As New List(Of Integer)
                ' Group rows are skipped so that only real data rows are candidates for deletion.
                For Each row As Integer In Me.UsersView.GetSelectedRows
                    If Not Me.UsersView.IsGroupRow(row) Then
                        larSelectedRows.Add(row)
                    End If
                Next
                If larSelectedRows.Count > 0 Then
                    ' Only the first selected data row is confirmed and deleted; any other
                    ' selected rows stay in the list.
                    If MessageBox.Show(String.Format("¿Desea eliminar el Usuario: '{0}' de la relación?.", Me.UsersView.GetRowCellValue(larSelectedRows.Item(0), "Nombre_").ToString), "Cancela.Net", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ' Deleting through the view removes the row from the bound DataTable as
                        ' well.
                        Me.UsersView.DeleteRow(larSelectedRows.Item(0))
                        Me.xbHuboCambios = True
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("Error al eliminar Usuario. Nota: {0}.", ex.Message), "Cancela.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                Me.SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                Me.bEnableEvents = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the table's full membership to the selected classification.
    ''' </summary>
    Private Sub On_bbi_Save_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles SaveItem.ItemClick
        If Me.bEnableEvents Then
            Me.bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                Me.SetProgramMessage("Guardando cambios.")
                If String.IsNullOrWhiteSpace(UserEdit.Tag) Then
                    MessageBox.Show("Primero Seleccione la Clasificacion Usuario a guardar.", "Cancela.Net", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' An empty list stops the save, so a classification cannot be stored with zero
                ' users through this form.
                If Me.xdtTabla Is Nothing OrElse Me.xdtTabla.Rows.Count <= 0 Then
                    MessageBox.Show(String.Format("No existe ningún usuario en la clasificación.", UserEdit.Text), "Cancela.Net", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Tag is converted implicitly to Integer; a value that cannot convert throws and
                ' lands in the Catch below.
                Dim lintIdClasificacionUsuario As Integer = UserEdit.Tag
                Dim lo_CLS_ClasificacionUsuario_BAL As New CLS_ClasificacionUsuario_BAL
                ' The stored entity is fetched first so its other fields go back as loaded; only
                ' Usuarios is rebuilt from the grid.
                Dim lo_CLS_ClasificacionUsuario_Info As CLS_ClasificacionUsuario_Info = lo_CLS_ClasificacionUsuario_BAL.GetEntityObject(lintIdClasificacionUsuario)
                If lo_CLS_ClasificacionUsuario_Info Is Nothing Then
                    MessageBox.Show(String.Format("No existe ningún usuario en la clasificación.", UserEdit.Text), "Cancela.Net", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                'Llenar object info
                If Me.xdtTabla IsNot Nothing AndAlso Me.xdtTabla.Rows.Count > 0 Then
                    ' The list is replaced wholesale, so Save receives the complete membership
                    ' rather than the added or removed users.
                    lo_CLS_ClasificacionUsuario_Info.Usuarios = New List(Of CLS_ClasificacionUsuario_Info.DetailsInfo)
                    For Each ldrFila As DataRow In Me.xdtTabla.Rows
                        Dim lo_CLS_ClasificacionUsuario_Detail_Info As New CLS_ClasificacionUsuario_Info.DetailsInfo
                        lo_CLS_ClasificacionUsuario_Detail_Info.Usuario_ = ldrFila("Usuario_")
                        lo_CLS_ClasificacionUsuario_Info.Usuarios.Add(lo_CLS_ClasificacionUsuario_Detail_Info)
                    Next
                End If
                lo_CLS_ClasificacionUsuario_BAL.Save(lo_CLS_ClasificacionUsuario_Info)
                ' Reached only if Save did not throw, so a failed save leaves the changes flagged.
                Me.xbHuboCambios = False
                MessageBox.Show("Usuario actualizado con exito.", "Cancela.Net", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(String.Format("Error al guardar Clasificacion Usuario. Nota: {0}.", ex.Message), "Cancela.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                Me.SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                Me.bEnableEvents = True
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Opens the classification picker and loads the chosen classification's users into the table.
    ''' </summary>
    Private Sub On_btn_DireccionCliente_ButtonClick(sender As System.Object, e As ButtonPressedEventArgs) Handles UserEdit.ButtonClick
        If Me.bEnableEvents Then
            Me.bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                ' On Yes, the guard is lifted so PerformClick runs the save handler, then it is
                ' set again for Finally to restore. Exit Sub skips the picker, so the user must
                ' click again to choose. On No, the edits are discarded by the reload.
                If Me.xbHuboCambios Then
                    If MessageBox.Show(String.Format("Hubo cambios en la clasificacion {0},¿desea guardarlos?.", UserEdit.Text), "Guardar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Me.bEnableEvents = True
                        Me.SaveItem.PerformClick()
                        Me.bEnableEvents = False
                        Exit Sub
                    End If
                End If
                Me.SetProgramMessage("Buscando Clasificacion.")
                Dim lo_CLS_ClasificacionUsuario_BAL As New CLS_ClasificacionUsuario_BAL
                Dim ldtTable As DataTable = lo_CLS_ClasificacionUsuario_BAL.GetSimpleHelpTable()
                ' An unset Tag becomes an empty string before it is passed to the picker as the
                ' current value.
                If UserEdit.Tag Is Nothing Then
                    UserEdit.Tag = String.Empty
                End If
                Dim ldrPunto As DataRow = Funciones.ayudaF4x_(ldtTable, UserEdit.Tag, "00000000-0000-0000-0000-000000000000", "Id_", "Nombre_", "Nombre_", "Clasificaciones Usuario.", String.Empty, String.Empty, String.Empty, String.Empty)
                If ldrPunto Is Nothing Then Exit Sub
                UserEdit.Tag = ldrPunto("Id_")
                UserEdit.Text = ldrPunto("Nombre_")
                ' The table is cleared before the new classification's users are loaded, so no
                ' rows carry over.
                Me.xdtTabla.Rows.Clear()
                Dim lintIdClasificacionUsuario As Integer = UserEdit.Tag
                Dim lo_CLS_ClasificacionUsuario_Info As CLS_ClasificacionUsuario_Info = lo_CLS_ClasificacionUsuario_BAL.GetEntityObject(lintIdClasificacionUsuario)
                If lo_CLS_ClasificacionUsuario_Info IsNot Nothing Then
                    If lo_CLS_ClasificacionUsuario_Info.Usuarios IsNot Nothing AndAlso lo_CLS_ClasificacionUsuario_Info.Usuarios.Count > 0 Then
                        ' All users are fetched once to resolve display names. An id with no match
                        ' keeps an empty name but is still listed.
                        Dim ldtUsuarios As DataTable = Classes.CLS_USUARIO.GetAllUsuario_
                        For Each lobj As CLS_ClasificacionUsuario_Info.DetailsInfo In lo_CLS_ClasificacionUsuario_Info.Usuarios
                            Dim lstrUsuario As String = String.Empty
                            If ldtUsuarios IsNot Nothing AndAlso ldtUsuarios.Rows.Count > 0 Then
                                Dim ldrFila() As DataRow = ldtUsuarios.Select(String.Format("Usuario_ = '{0}'", If(lobj.Usuario_, String.Empty).Replace("'", "''")))
                                If ldrFila IsNot Nothing AndAlso ldrFila.Length > 0 Then
                                    lstrUsuario = ldrFila(0)("Nombre_")
                                End If
                            End If
                            Me.xdtTabla.Rows.Add(New Object() {lobj.Usuario_, lstrUsuario})
                        Next
                    End If
                End If
                ' A freshly loaded list counts as unchanged.
                Me.xbHuboCambios = False
            Catch ex As Exception
                ' On any failure the selection and the list are reset together, so the grid never
                ' shows users under a different classification.
                UserEdit.Tag = String.Empty
                UserEdit.Text = String.Empty
                Me.xdtTabla.Rows.Clear()
                MessageBox.Show(String.Format("Error al Buscar Clasificacion Usuario. Nota: {0}.", ex.Message), "Cancela.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                Me.SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                Me.bEnableEvents = True
            End Try
        End If
    End Sub
    Private Sub On_ctl_DoubleClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles UserEdit.DoubleClick
        ' Double-clicking raises the same ButtonClick path as the editor button, passing no
        ' specific button.
        Me.UserEdit.PerformClick(CType(Nothing, EditorButton))
    End Sub
    Private Sub On_ctl_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles UserEdit.KeyDown
        ' This handler has no bEnableEvents guard. Back or Delete clears the selection and the
        ' list without an unsaved-changes prompt, and F4 opens the picker.
        Select Case e.KeyCode
            Case Keys.Back, Keys.Delete
                UserEdit.Text = String.Empty
                UserEdit.Tag = String.Empty
                Me.xdtTabla.Rows.Clear()
            Case Keys.F4
                UserEdit.PerformClick(CType(Nothing, EditorButton))
        End Select
    End Sub
    Private Sub On_Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.bEnableEvents Then
            Me.bEnableEvents = False
            Try
                ' On Yes, the save handler runs as in the picker handler. e.Cancel is never set,
                ' so the form closes whichever answer is given.
                If Me.xbHuboCambios Then
                    If MessageBox.Show(String.Format("Hubo cambios en la clasificacion {0},¿desea guardarlos?.", UserEdit.Text), "Guardar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Me.bEnableEvents = True
                        Me.SaveItem.PerformClick()
                        Me.bEnableEvents = False
                        Exit Sub
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("Error al cerrar Relación de Usarios. Nota: {0}.", ex.Message), "Cancela.Net", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                Me.bEnableEvents = True
            End Try
        End If
    End Sub
End Class
