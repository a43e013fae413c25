Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils

Namespace LORVAVEX.MINETRA.WinForms
    ''' <summary>
    ''' Ventana base de las pantallas de los satélites: ribbon arriba, el panel de trabajo (ClientPanel) y una barra
    ''' de estado con el nombre de la ventana y el mensaje del programa. Cada pantalla agrega sus páginas, grupos y
    ''' controles en su diseñador.
    ''' </summary>
    Partial Public Class eBookGeneralRibbonForm
        Inherits XtraForm

#Region "Controles"
        Public WithEvents RibbonControl As RibbonControl
        Public WithEvents ClientPanel As PanelControl
        Public GeneralSmallImageCollection As ImageCollection
        Public RepositoryItemProgressBar1 As RepositoryItemProgressBar
        Public FormNameBarStaticItem As BarStaticItem
        Public ProgramMessageBarStaticItem As BarStaticItem
        Private ReadOnly StatusManager As New BarManager
        Private ReadOnly StatusDock As New BarDockControl With {.Dock = DockStyle.Bottom, .Height = 22}
#End Region

#Region "Propiedades"
        ''' <summary>False mientras un manejador de eventos trabaja: los eventos que llegan entonces se ignoran.</summary>
        Public Property bEnableEvents As Boolean = True
        Public Property DescripcionFormulario As String = String.Empty
        Public Property FechaCreacionFormulario As Date
        Public Property ProgramadorAutor As String = String.Empty
        ''' <summary>Apariencia de la ventana; su imagen se muestra de fondo.</summary>
        Public ReadOnly Property Appearance As New AppearanceObject

        Protected msgTitulo As String = "LORVAVEX MINETRA"
        Protected MsgAviso As String = "Aviso"
        Protected SaveDataProgramMessage As String = "Guardando la información. Espere un momento por favor..."
        Protected ValidationErrorMessage As String = "El valor capturado no es válido."
#End Region

        Public Sub New()
            Me.SuspendLayout()
            Me.ClientPanel = New PanelControl With {.Dock = DockStyle.Fill, .Name = "ClientPanel"}
            Me.RibbonControl = New RibbonControl With {.Name = "RibbonControl"}
            Me.GeneralSmallImageCollection = New ImageCollection
            Me.RepositoryItemProgressBar1 = New RepositoryItemProgressBar
            Me.RibbonControl.RepositoryItems.Add(Me.RepositoryItemProgressBar1)
            Me.FormNameBarStaticItem = New BarStaticItem With {.Name = "FormNameBarStaticItem"}
            Me.ProgramMessageBarStaticItem = New BarStaticItem With {.Name = "ProgramMessageBarStaticItem", .AutoSize = BarStaticItemSize.Spring}
            Dim Estado As New Bar With {.BarName = "Status Bar", .DockStyle = BarDockStyle.Bottom}
            Estado.LinksPersistInfo.AddRange(New LinkPersistInfo() {New LinkPersistInfo(Me.FormNameBarStaticItem), New LinkPersistInfo(Me.ProgramMessageBarStaticItem)})
            StatusManager.Form = Me
            StatusManager.Bars.AddRange(New Bar() {Estado})
            StatusManager.StatusBar = Estado
            StatusManager.DockControls.Add(StatusDock)
            StatusManager.EndInit()
            Me.Controls.Add(Me.ClientPanel)
            Me.Controls.Add(Me.RibbonControl)
            Me.Controls.Add(StatusDock)
            Me.ResumeLayout(False)
        End Sub

        ''' <summary>
        ''' Muestra el mensaje en la barra de estado al momento, aunque el programa siga ocupado.
        ''' </summary>
        Public Sub SetProgramMessage(Optional ByVal Mensaje As String = "")
            Me.ProgramMessageBarStaticItem.Caption = Mensaje
            If Me.IsHandleCreated Then StatusDock.Refresh()
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            If Me.Appearance.Image IsNot Nothing AndAlso Me.BackgroundImage Is Nothing Then Me.BackgroundImage = Me.Appearance.Image
            If String.IsNullOrEmpty(Me.FormNameBarStaticItem.Caption) Then Me.FormNameBarStaticItem.Caption = Me.Name
            MyBase.OnLoad(e)
        End Sub
    End Class
End Namespace
