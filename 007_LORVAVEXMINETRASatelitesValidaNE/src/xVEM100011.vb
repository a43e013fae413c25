Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' Ventana principal de ValidaNET: el menú que instala CLS_ChkValidaNet (programa "ValidaNet" en Estuder), una
''' página del ribbon por cada carpeta principal y un botón por cada opción. Una opción EXE inicia su programa con
''' sus parámetros (el usuario firmado en lugar de &amp;USR y &amp;PASS); una opción REPORTE muestra su reporte.
''' </summary>
Public Class xVEM100011
    Inherits LORVAVEX.MINETRA.WinForms.MinetraMainMenuRibbonMDIForm

    Private Const ProgramCode As String = "ValidaNet"

    Public Sub New()
        MyBase.New()
        Me.Name = "xVEM100011"
        Me.Text = "ValidaNET"
        Me.Size = New Size(1000, 650)
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub

    ''' <summary>
    ''' Builds the ribbon from the menu rows. The first row with parent 0 is the root. Each child of
    ''' the root becomes a page. Each child of a page is either a button in the page's general group
    ''' or, when it has no option type, a subgroup whose option children become buttons. Example:
    ''' root 1, folder 5 under 1 and option 7 under 5 give one page named after row 5, with a
    ''' general group that holds button "Opcion7".
    ''' </summary>
    Private Sub xVEM100011_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            ' The LEFT JOIN keeps folder rows that have no option row, and their img_MNUTipoOpcion
            ' comes back as DBNull; the loops below use that to tell folders from options.
            ' Ordering by menu id keeps pages and buttons in id order and makes the lowest-id root
            ' the one picked.
            Dim Menu As DataTable = SqlHelper.ExecuteDatatable("SELECT m.menu_MNUId, m.menu_MNUParentId, m.menu_MNUNombreCaption, o.img_MNUTipoOpcion, o.img_MNUOpcionId, o.img_MNURutaEnsamble, o.img_MNUParametros " &
                                                             "FROM cat_menu m LEFT JOIN cat_opcionesmenu o ON o.img_MNUId = m.menu_MNUId WHERE m.menu_PRCCodigo = @p0 ORDER BY m.menu_MNUId",
                                                             [GLOBAL].CONFIG.EstuderConnectionString, ProgramCode)
            Dim Raiz As DataRow = Menu.Rows.Cast(Of DataRow).FirstOrDefault(Function(r) CInt(r("menu_MNUParentId")) = 0)
            ' With no root row no page is added, and the status bar explains why.
            If Raiz Is Nothing Then
                SetProgramMessage("El menú de ValidaNET no está instalado (opción DCV).")
                Return
            End If
            For Each Carpeta As DataRow In Hijos(Menu, CInt(Raiz("menu_MNUId")))
                Dim Pagina As New RibbonPage With {.Text = CStr(Carpeta("menu_MNUNombreCaption"))}
                Dim General As New RibbonPageGroup With {.Text = Pagina.Text}
                For Each Hijo As DataRow In Hijos(Menu, CInt(Carpeta("menu_MNUId")))
                    If IsDBNull(Hijo("img_MNUTipoOpcion")) Then
                        Dim Grupo As New RibbonPageGroup With {.Text = CStr(Hijo("menu_MNUNombreCaption"))}
                        ' Children of a subgroup that have no option type are skipped, so folders
                        ' below the second level never show.
                        For Each Opcion As DataRow In Hijos(Menu, CInt(Hijo("menu_MNUId"))).Where(Function(r) Not IsDBNull(r("img_MNUTipoOpcion")))
                            Grupo.ItemLinks.Add(Boton(Opcion))
                        Next
                        Pagina.Groups.Add(Grupo)
                    Else
                        General.ItemLinks.Add(Boton(Hijo))
                    End If
                Next
                ' The general group goes after the subgroups, and only when it received at least
                ' one button.
                If General.ItemLinks.Count > 0 Then Pagina.Groups.Add(General)
                RibbonControl.Pages.Add(Pagina)
            Next
            SetProgramMessage(String.Format("{0} - {1}", [GLOBAL].SateliteProductName, If([GLOBAL].gUsuario Is Nothing, String.Empty, [GLOBAL].gUsuario.Login)))
        Catch ex As Exception
            ' An error here leaves any pages already added in place and shows only the message.
            MessageBox.Show(ex.Message, msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Shared Function Hijos(ByVal Menu As DataTable, ByVal Padre As Integer) As IEnumerable(Of DataRow)
        ' Each call scans every row, and ToList returns a materialised list.
        Return Menu.Rows.Cast(Of DataRow).Where(Function(r) CInt(r("menu_MNUParentId")) = Padre).ToList
    End Function

    Private Function Boton(ByVal Opcion As DataRow) As BarButtonItem
        ' The name comes from the menu id, for example id 7 gives "Opcion7".
        Dim b As New BarButtonItem With {.Caption = CStr(Opcion("menu_MNUNombreCaption")), .Name = "Opcion" & CStr(Opcion("menu_MNUId"))}
        ' The lambda captures this row, so a click runs the option it was built from.
        AddHandler b.ItemClick, Sub(s, e) EjecutarOpcion(Opcion)
        Return b
    End Function

    ''' <summary>Argumentos de una opción EXE: sus parámetros con el usuario firmado en lugar de &amp;USR y &amp;PASS.</summary>
    Public Shared Function Argumentos(ByVal Parametros As String) As String
        ' A null parameter string becomes empty. Every &USR is replaced first, then every &PASS.
        ' Example: "-u &USR -p &PASS" with login "op1" and password "x" gives "-u op1 -p x".
        Return If(Parametros, String.Empty).Replace("&USR", [GLOBAL].gUsuario.Login).Replace("&PASS", [GLOBAL].gUsuario.Password)
    End Function

    ''' <summary>Ejecuta la opción del menú: inicia su programa (EXE) o muestra su reporte (REPORTE).</summary>
    Public Sub EjecutarOpcion(ByVal Opcion As DataRow)
        ' bEnableEvents blocks a second option from running while one is in progress; Finally sets
        ' it back even when the option fails.
        If Not bEnableEvents Then Return
        bEnableEvents = False
        Try
            ' The type is upper-cased, so "exe" or "Exe" also match; DBNull becomes empty and
            ' falls to Case Else.
            Select Case Convert.ToString(Opcion("img_MNUTipoOpcion")).ToUpper
                Case "EXE"
                    SetProgramMessage(String.Format("Iniciando {0}...", Opcion("menu_MNUNombreCaption")))
                    ' Process.Start returns once the program is launched, so the guard is released
                    ' without waiting for it to exit.
                    Process.Start(CStr(Opcion("img_MNURutaEnsamble")), Argumentos(Convert.ToString(Opcion("img_MNUParametros"))))
                Case "REPORTE"
                    Call New LORVAVEX.MINETRA.WinForms.eBook.CLS_Report().PerformReport(CInt(Opcion("img_MNUOpcionId")), Nothing, 0)
                Case Else
                    MessageBox.Show(String.Format("La opción {0} ({1}) no se abre desde ValidaNET.", Opcion("menu_MNUNombreCaption"), Opcion("img_MNUTipoOpcion")), msgTitulo)
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' The "Iniciando" text is cleared here, so it shows only while the option starts.
            SetProgramMessage(String.Empty)
            bEnableEvents = True
        End Try
    End Sub
End Class
