' Importación de CFD de Facturak (xFEC610014): se eligen los XML (archivos o una carpeta) y el sentido; al importar
' se validan y los válidos se guardan con su XML (CLS_ImportCFDBAL), y la ventana muestra el resultado de cada uno.
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
    ''' <summary>
    ''' Import window: the user picks XML files or a folder and a direction, and Importar runs them
    ''' through CLS_ImportCFDBAL and shows one result row per file.
    ''' </summary>
    Public Class xFEC610014
        Inherits WinForms.eBookGeneralRibbonForm

        Public ReadOnly ImportDirectionComboBoxEdit As New ComboBoxEdit With {.Name = "ImportDirectionComboBoxEdit", .Dock = DockStyle.Top}
        Private ReadOnly Archivos As New ListBox With {.Name = "Archivos", .Dock = DockStyle.Top, .Height = 120}
        Private ReadOnly Resultado As New GridControl With {.Name = "Resultado", .Dock = DockStyle.Fill}
        Private ReadOnly Vista As New GridView

        ''' <summary>Sentido de los CFD que se importan (recibidos o emitidos).</summary>
        Public Property CFDDirection As CLS_ComprobanteInfo.eCFDDirection
            Get
                ' Index 0 ("Emitidos") maps to eOut; any other index, including -1 when nothing is
                ' selected, maps to eIn.
                Return If(ImportDirectionComboBoxEdit.SelectedIndex = 0, CLS_ComprobanteInfo.eCFDDirection.eOut, CLS_ComprobanteInfo.eCFDDirection.eIn)
            End Get
            Set(value As CLS_ComprobanteInfo.eCFDDirection)
                ImportDirectionComboBoxEdit.SelectedIndex = If(value = CLS_ComprobanteInfo.eCFDDirection.eOut, 0, 1)
            End Set
        End Property

        ''' <summary>Resultado de la última importación (un renglón por archivo).</summary>
        Public ReadOnly Property ImportCFDXMLTable As DataTable

        Public Sub New()
            Me.Name = "xFEC610014"
            Me.Text = "Importación de CFD"
            Me.Size = New Size(900, 560)
            Me.StartPosition = FormStartPosition.CenterScreen
            ImportDirectionComboBoxEdit.Properties.Items.AddRange(New Object() {"Emitidos", "Recibidos"})
            ' Starts on index 1 ("Recibidos"), so CFDDirection defaults to eIn.
            ImportDirectionComboBoxEdit.SelectedIndex = 1
            Vista.OptionsBehavior.Editable = False
            Resultado.MainView = Vista
            Dim Botones As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 34}
            ' The folder button passes the chosen path straight to CargarCarpeta, which ignores an
            ' empty or missing path, such as when the dialog is cancelled.
            For Each b As Button In {Boton("Agregar archivos", AddressOf AgregarArchivos), Boton("Agregar carpeta", Sub() CargarCarpeta(WinForms.Common.Classes.CLS_Directory.SelectPath())), Boton("Importar", AddressOf Importar)}
                Botones.Controls.Add(b)
            Next
            ' Docked controls are laid out from the last added to the first. The combo therefore
            ' sits at the very top, followed by the buttons and then the list, and the Fill grid
            ' takes what is left.
            ClientPanel.Controls.Add(Resultado)
            ClientPanel.Controls.Add(Archivos)
            ClientPanel.Controls.Add(Botones)
            ClientPanel.Controls.Add(ImportDirectionComboBoxEdit)
        End Sub

        Private Shared Function Boton(ByVal Texto As String, ByVal Accion As Action) As Button
            ' The name is the text without spaces, e.g. "Agregar archivos" gives
            ' "Agregararchivos".
            Dim b As New Button With {.Text = Texto, .Name = Texto.Replace(" ", ""), .AutoSize = True}
            AddHandler b.Click, Sub(s, e) Accion()
            Return b
        End Function

        Private Sub AgregarArchivos()
            Using Dialogo As New OpenFileDialog With {.Multiselect = True, .Filter = "CFD (*.xml)|*.xml"}
                If Dialogo.ShowDialog() = DialogResult.OK Then AgregarArchivos(Dialogo.FileNames)
            End Using
        End Sub

        ''' <summary>Agrega los archivos a importar.</summary>
        Public Sub AgregarArchivos(ByVal Rutas As IEnumerable(Of String))
            ' The Where filter runs as each path is reached, so paths already listed and repeats
            ' within the same batch are both skipped. The comparison is case-sensitive.
            For Each Ruta As String In Rutas.Where(Function(r) Not Archivos.Items.Contains(r))
                Archivos.Items.Add(Ruta)
            Next
        End Sub

        ''' <summary>Agrega los XML de la carpeta.</summary>
        Public Sub CargarCarpeta(ByVal Carpeta As String)
            ' Only XML files directly in the folder are added; subfolders are not searched.
            If Not String.IsNullOrEmpty(Carpeta) AndAlso IO.Directory.Exists(Carpeta) Then AgregarArchivos(IO.Directory.GetFiles(Carpeta, "*.xml"))
        End Sub

        ''' <summary>Valida e importa los archivos de la lista y muestra el resultado.</summary>
        Public Sub Importar()
            Try
                Dim Config = New CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                ' Without a saved configuration, the imported-files directory is passed as
                ' Nothing.
                Dim Bal As New CLS_ImportCFDBAL(CFDDirection, If(Config Is Nothing, Nothing, Config.ImportedDirectory), eImportStatusCFD.NotImported)
                ' The steps must run in this order: load the files, validate them against the SAT
                ' requirements, import, then save and close the session.
                Bal.LoadFiles(Archivos.Items.Cast(Of String))
                Bal.ValidateSATRequirements()
                Bal.ImportCFDs()
                Bal.SaveAndFinishSesion()
                _ImportCFDXMLTable = Bal.ImportCFDXMLTable
                ' Shows a copy holding only these columns. Every one of them must exist in the
                ' session table, or the call throws.
                Resultado.DataSource = New DataView(Bal.ImportCFDXMLTable).ToTable(False, "FileName", "UUID", "EmisorRFC", "IsValid", "Imported", "ResultMessage")
                ' The list is cleared only after a full success. On an exception it is kept so the
                ' same files can be retried.
                Archivos.Items.Clear()
                ' Counts the rows marked as imported, e.g. "3 importado(s) de 5".
                SetProgramMessage(String.Format("{0} importado(s) de {1}", Bal.ImportCFDXMLTable.Select("Imported = True").Length, Bal.ImportCFDXMLTable.Rows.Count))
            Catch ex As Exception
                ' Any failure in the steps above ends up here. The grid and ImportCFDXMLTable keep
                ' the previous result.
                MessageBox.Show(ex.Message, msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End Sub
    End Class
End Namespace
