' Diálogos y funciones de Facturak (eFacturasWinForms) que usan las ventanas de facturas recibidas de ValidaNET.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
    ''' <summary>La ventana de espera con el nombre que le da Facturak.</summary>
    Public Class WaitForm1
        Inherits WinForms.WaitForm1
    End Class

    ''' <summary>Pide un texto; Valor trae el actual y regresa el capturado con OK.</summary>
    Public NotInheritable Class CLS_Prompt
        Public Shared Function Show(ByVal Titulo As String, ByVal Etiqueta As String, ByRef Valor As String) As DialogResult
            Using Ventana As New Form With {.Text = Titulo, .Name = "CLS_Prompt", .Size = New Size(360, 140), .StartPosition = FormStartPosition.CenterScreen, .FormBorderStyle = FormBorderStyle.FixedDialog}
                Dim Texto As New TextBox With {.Name = "Valor", .Text = Valor, .Dock = DockStyle.Top}
                Dim Aceptar As New Button With {.Text = "Aceptar", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
                Ventana.Controls.AddRange(New Control() {Texto, New Label With {.Text = Etiqueta, .Dock = DockStyle.Top}, Aceptar})
                Ventana.AcceptButton = Aceptar
                Dim r As DialogResult = Ventana.ShowDialog()
                If r = DialogResult.OK Then Valor = Texto.Text
                Return r
            End Using
        End Function
    End Class

    Partial Public NotInheritable Class CLS_FacturaPreview
        ''' <summary>Vista previa del acuse (PDF anexo PDFFile_ACUSE) del comprobante.</summary>
        Public Shared Sub ShowPreviewPDF2(ByVal Comprobante As CLS_ComprobanteInfo, ByVal Imprimir As Boolean)
            Dim Acuse As String = New CLS_FileFieldAttachmentBAL().GetFileName(Comprobante.ComprobanteBookId, "pdf", Comprobante.Id, "PDFFile_ACUSE")
            Mostrar(Comprobante, String.Format("Acuse {0}", Comprobante.UUID), 0, String.Format("Acuse: {0}", Acuse), Imprimir)
        End Sub
    End Class

    Partial Public Class CLS_Invoices
        Private Shared Iterator Function Marcados(ByVal Seleccion As WinForms.Common.GridCheckMarksSelection) As IEnumerable(Of CLS_ComprobanteInfo)
            For i As Integer = 0 To Seleccion.SelectedCount - 1
                Dim c As CLS_ComprobanteInfo = New BusinessLayer.CLS_ComprobanteBAL().GetComprobante(CStr(CType(Seleccion.GetSelectedRow(i), DataRowView)("UUID")), BusinessLayer.CLS_ReceivedComprobanteBAL.ReceivedBookName)
                If c IsNot Nothing Then Yield c
            Next
        End Function

        Private Shared Function Carpeta() As String
            Dim Destino As String = WinForms.Common.Classes.CLS_Directory.SelectPath()
            If String.IsNullOrEmpty(Destino) Then Throw New Exception("No se eligió la carpeta.")
            Return Destino
        End Function

        ''' <summary>Escribe el XML de cada factura marcada (UUID.xml) en la carpeta que se elige.</summary>
        Public Sub ExportXML(ByVal Seleccion As WinForms.Common.GridCheckMarksSelection)
            Dim Destino As String = Carpeta()
            For Each c As CLS_ComprobanteInfo In Marcados(Seleccion)
                File.WriteAllText(Path.Combine(Destino, c.UUID & ".xml"), c.CFDXML)
            Next
        End Sub

        ''' <summary>Escribe la representación impresa de cada factura marcada en la carpeta que se elige (texto: el generador de PDF es un sustituto).</summary>
        Public Sub ExportPDF(ByVal Seleccion As WinForms.Common.GridCheckMarksSelection, ByVal Direccion As CLS_ComprobanteInfo.eCFDDirection)
            Dim Destino As String = Carpeta()
            For Each c As CLS_ComprobanteInfo In Marcados(Seleccion)
                File.WriteAllText(Path.Combine(Destino, c.UUID & ".txt"), CLS_FacturaPreview.Representacion(c))
            Next
        End Sub

        Private Shared Function ArchivoDeDiseno(ByVal Ventana As Form, ByVal Vista As DevExpress.XtraGrid.Views.Grid.GridView) As String
            Return Path.Combine(Path.GetTempPath(), "MINETRA", String.Format("{0}_{1}.txt", Ventana.Name, Vista.Name))
        End Function

        ''' <summary>Guarda qué columnas de la vista están ocultas (un archivo por ventana y vista).</summary>
        Public Sub SaveDevexpressLayout(ByVal Ventana As Form, ByVal Vista As DevExpress.XtraGrid.Views.Grid.GridView)
            Dim Archivo As String = ArchivoDeDiseno(Ventana, Vista)
            Directory.CreateDirectory(Path.GetDirectoryName(Archivo))
            File.WriteAllLines(Archivo, Vista.Columns.Cast(Of DevExpress.XtraGrid.Columns.GridColumn).Where(Function(c) Not c.Visible).Select(Function(c) c.FieldName))
        End Sub

        ''' <summary>Oculta las columnas que SaveDevexpressLayout guardó ocultas.</summary>
        Public Sub RestoreDevexpressLayout(ByVal Ventana As Form, ByVal Vista As DevExpress.XtraGrid.Views.Grid.GridView)
            Dim Archivo As String = ArchivoDeDiseno(Ventana, Vista)
            If Not File.Exists(Archivo) Then Return
            For Each Campo As String In File.ReadAllLines(Archivo)
                Dim c = Vista.Columns.ColumnByFieldName(Campo)
                If c IsNot Nothing Then c.Visible = False
            Next
        End Sub
    End Class

    Partial Public Class CLS_Interface2Guardata
        ''' <summary>El UUID del timbre del XML (para la factura Id que no lo tiene anotado).</summary>
        Public Function VerificaUUID(ByVal Id As Integer, ByVal Xml As String) As String
            Dim Timbre = XElement.Parse(Xml).Descendants.FirstOrDefault(Function(x) x.Name.LocalName = "TimbreFiscalDigital")
            Return If(Timbre Is Nothing, String.Empty, CStr(Timbre.@UUID).ToUpper)
        End Function

        ''' <summary>
        ''' Archiva en Guardata (libro gMaestra de la conexión dada) la factura recibida con el UUID, si no está; suma 1 a
        ''' Importados. Regresa los errores por UUID (vacío cuando se archivó).
        ''' </summary>
        Public Function StartImportation(ByVal UUID As String, ByVal ConnectionString As String, ByVal Espera As Object, ByVal Origen As String, ByRef Importados As Integer) As Hashtable
            Dim Errores As New Hashtable
            Try
                Dim c As CLS_ComprobanteInfo = New BusinessLayer.CLS_ComprobanteBAL().GetComprobante(UUID, BusinessLayer.CLS_ReceivedComprobanteBAL.ReceivedBookName)
                If c Is Nothing Then Throw New Exception(String.Format("No existe la factura recibida {0}.", UUID))
                If CLS_BookStructure.InsertarFilaPredeterminada("gMaestra", "UUID", ConnectionString, "UUID", c.UUID, "XML", c.CFDXML, "Origen", Origen, "TipoComprobante", "I",
                        "FechaFacturacion", c.InvoiceDate, "RFCEmisor", c.EmisorRFC, "RFCReceptor", c.ReceptorRfc, "RazonSocialEmisor", c.EmisorNombre, "Serie", c.Serie, "Folio", c.Folio, "Total", c.Total) Then Importados += 1
                SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET IsInGuardata = 1 WHERE UUID = @p0", CLS_BookStructure.GetTableName(BusinessLayer.CLS_ReceivedComprobanteBAL.ReceivedBookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                          [GLOBAL].CONFIG.SystemConnectionString, UUID)
            Catch ex As Exception
                Errores(UUID) = ex.Message
            End Try
            Return Errores
        End Function

        ''' <summary>Marca cancelado en Guardata el comprobante con el UUID; Cancelado indica si estaba archivado. Regresa los errores por UUID.</summary>
        Public Function StartCancelacion(ByVal UUID As String, ByVal ConnectionString As String, ByVal Espera As Object, ByVal Origen As String, ByRef Cancelado As Boolean) As Hashtable
            Dim Errores As New Hashtable
            Try
                Cancelado = SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET Cancelado = 1 WHERE UUID = @p0", CLS_BookStructure.GetTableName("gMaestra", ConnectionString)), ConnectionString, UUID) > 0
            Catch ex As Exception
                Errores(UUID) = ex.Message
            End Try
            Return Errores
        End Function
    End Class

    Partial Public Class CLS_ImportCFD
        ''' <summary>Envía a los proveedores el acuse de validación de sus facturas.</summary>
        Public Sub EnviaAcuseAProveedores(ByVal Tabla As DataTable)
            SendResultsToSuppliers(Tabla)
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.Forms
    ''' <summary>Motivo de la cancelación de un CFDI (01 a 04) y el UUID que lo sustituye (sólo para el 01).</summary>
    Public Class xFEC830010
        Inherits Form
        Private ReadOnly Motivo As New ComboBox With {.Name = "Motivo", .Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
        Private ReadOnly Sustituto As New TextBox With {.Name = "UUID", .Dock = DockStyle.Top}
        ''' <summary>Sólo se puede cancelar por sustitución (motivo 01).</summary>
        Public Property OnlyBySustitution As Boolean
        Public ReadOnly Property MotivoCancelacion As String
            Get
                Return CStr(Motivo.SelectedItem).Substring(0, 2)
            End Get
        End Property
        Public ReadOnly Property UUID As String
            Get
                Return Sustituto.Text.Trim
            End Get
        End Property
        Public Sub New()
            Me.Name = "xFEC830010"
            Me.Text = "Motivo de cancelación"
            Me.Size = New Size(420, 170)
            Me.StartPosition = FormStartPosition.CenterScreen
            Dim Aceptar As New Button With {.Text = "Aceptar", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
            Controls.AddRange(New Control() {Sustituto, New Label With {.Text = "UUID que lo sustituye", .Dock = DockStyle.Top}, Motivo, Aceptar})
            AddHandler Me.Load, Sub(s, e)
                                    Motivo.Items.AddRange(If(OnlyBySustitution, {"01 Con relación"}, {"01 Con relación", "02 Sin relación", "03 No se llevó a cabo la operación", "04 Operación nominativa en factura global"}))
                                    Motivo.SelectedIndex = 0
                                End Sub
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_ComprobanteBAL
        ''' <summary>Pone la referencia a las facturas recibidas con los UUID de la lista ('A','B').</summary>
        Public Sub UpdateReferencia(ByVal UUIDs As String, ByVal Referencia As String)
            Dim Lista() As String = UUIDs.Split(","c).Select(Function(u) u.Trim.Trim("'"c)).ToArray
            Dim Valores As New List(Of Object) From {Referencia}
            Valores.AddRange(Lista)
            SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET Referencia = @p0 WHERE UUID IN ({1})", CLS_BookStructure.GetTableName(CLS_ReceivedComprobanteBAL.ReceivedBookName, [GLOBAL].CONFIG.SystemConnectionString),
                                                    String.Join(", ", Lista.Select(Function(u, i) "@p" & (i + 1)))), [GLOBAL].CONFIG.SystemConnectionString, Valores.ToArray)
        End Sub
    End Class
End Namespace
