' El conector de ValidaNET (ValidaNetConnectorForm): el layout de las facturas recibidas de un periodo, el archivo de
' interfaz que se genera con él y su ida y vuelta por Excel; y lo que la configuración general de ValidaNET (xVNC100010)
' lee y guarda.
Imports System.IO
Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
    ''' <summary>Layout de las facturas recibidas para el sistema contable (DORVOVIK): las columnas de la rejilla del conector.</summary>
    Public Class CLS_DorvovikBAL
        ''' <summary>
        ''' Facturas recibidas válidas con fecha en el periodo (la final incluida), una por renglón; las cuentas, la
        ''' operación y los impuestos del asiento van en blanco, para capturarse (la ida y vuelta por Excel).
        ''' </summary>
        Public Function GetLayoutFromReceived(ByVal FechaInicial As DateTime, ByVal FechaFinal As DateTime) As DataTable
            Dim Cuentas As String = String.Join(", ", {"CuentaBancaria", "CuentaMayor1", "CuentaAuxiliar1", "Importe1", "CuentaMayor2", "CuentaAuxiliar2", "Importe2", "CuentaMayor3", "Importe3", "Operacion",
                                                       "Naturaleza1", "Base1", "Tipo1", "Cuota1", "Naturaleza2", "Base2", "Tipo2", "Cuota2", "Naturaleza3", "Base3", "Tipo3", "Cuota3"}.Select(Function(c) "CAST(NULL AS CHAR(50)) AS " & c))
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT MONTH(r.InvoiceDate) AS Mes, YEAR(r.InvoiceDate) AS Anio, CAST(NULL AS CHAR(50)) AS Carpeta, CAST(NULL AS CHAR(50)) AS Area, CAST(p.Id AS CHAR(10)) AS NoProveedor, r.EmisorRazonSocial AS RazonSocial, " &
                                                            "r.EmisorRFC AS RFC, r.Referencia, CAST(NULL AS CHAR(50)) AS TipoCompra, CAST(NULL AS CHAR(50)) AS LiquidacionFactura, r.Currency AS Divisa, r.InvoiceDate AS FechaEmision, " &
                                                            "r.FHA_ALTA AS FechaRecepcion, CAST(NULL AS CHAR(50)) AS Concepto, r.UUID AS ReferenciaFiscal, r.TotalAmount AS Importe, r.MetodoDePago AS MetodoPago, " &
                                                            "r.InvoiceDate AS FechaVencimiento, {2} FROM {0} r LEFT JOIN {1} p ON p.Rfc = r.EmisorRFC " &
                                                            "WHERE r.IsValid = 1 AND r.InvoiceDate >= @p0 AND r.InvoiceDate < @p1 ORDER BY r.InvoiceDate",
                                                            SqlHelper.GetHeaderTableName(CLS_ReceivedComprobanteBAL.ReceivedBookName), SqlHelper.GetHeaderTableName(CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_SupplierBAL.BookName), Cuentas),
                                              [GLOBAL].CONFIG.SystemConnectionString, FechaInicial.Date, FechaFinal.Date.AddDays(1))
        End Function
    End Class

    ''' <summary>Archivo de interfaz (ALBEDOR): un renglón por fila, los valores separados por "|".</summary>
    Public Class CLS_InterfazAlbedorBAL
        Public Sub CreateInterfazFileReport(ByVal Tabla As DataTable, ByVal Archivo As String)
            File.WriteAllLines(Archivo, Tabla.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd"), Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))))))
        End Sub
    End Class

    Partial Public Class CLS_InterfaseBetaConfigBAL
        ''' <summary>Guarda la configuración de la interfase de recepción; regresa su Id.</summary>
        Public Function Save(ByVal Info As CLS_InterfaseBetaConfigInfo) As Integer
            Return CLS_LibroEntidades.Guardar(BookName, Info, [GLOBAL].CONFIG.SystemConnectionString)
        End Function
    End Class

    Partial Public Class CLS_InterfaseBetaConfigInfo
        ''' <summary>Orden en que se procesan los archivos de la carpeta de entrada.</summary>
        Public Enum eOrdenarProcesadosPor
            Nombre = 0
            Fecha = 1
        End Enum
        Public Property ImportPath As String
        Public Property ProcessedPath As String
        Public Property OrdenarProcesadosPor As eOrdenarProcesadosPor
    End Class
End Namespace

Namespace LORVAVEX.PROCNASA
    Partial Public Class Funciones
        ''' <summary>La ruta con su separador final.</summary>
        Public Shared Function mod_path_(ByVal Ruta As String) As String
            Return If(Ruta.EndsWith("\") OrElse Ruta.EndsWith("/"), Ruta, Ruta & "\")
        End Function
    End Class
End Namespace

Namespace LORVAVEX.PROCNASA.BusinessLayer
    Partial Public Class CLS_Excel
        ''' <summary>Escribe la tabla en un libro de Excel (.xls o .xlsx según la extensión), encabezados en el primer renglón.</summary>
        Public Shared Sub Save2ExcelFile(ByVal Tabla As DataTable, ByVal Archivo As String)
            Dim Libro As NPOI.SS.UserModel.IWorkbook = If(Archivo.EndsWith(".xls", StringComparison.OrdinalIgnoreCase), CType(New NPOI.HSSF.UserModel.HSSFWorkbook, NPOI.SS.UserModel.IWorkbook), New NPOI.XSSF.UserModel.XSSFWorkbook)
            Dim Hoja = Libro.CreateSheet(If(String.IsNullOrEmpty(Tabla.TableName), "Hoja1", Tabla.TableName))
            Dim Encabezado = Hoja.CreateRow(0)
            For c As Integer = 0 To Tabla.Columns.Count - 1
                Encabezado.CreateCell(c).SetCellValue(Tabla.Columns(c).ColumnName)
            Next
            For r As Integer = 0 To Tabla.Rows.Count - 1
                Dim Renglon = Hoja.CreateRow(r + 1)
                For c As Integer = 0 To Tabla.Columns.Count - 1
                    Renglon.CreateCell(c).SetCellValue(Convert.ToString(Tabla.Rows(r)(c)))
                Next
            Next
            Using Flujo As New FileStream(Archivo, FileMode.Create, FileAccess.Write)
                Libro.Write(Flujo)
            End Using
        End Sub

        ''' <summary>Abre el libro con el programa del sistema; si no hay, el libro queda escrito.</summary>
        Public Shared Sub OpenExcelFile(ByVal Archivo As String)
            Try
                Process.Start(Archivo)
            Catch ex As Exception
                Console.WriteLine("CLS_Excel.OpenExcelFile: {0}", ex.Message)
            End Try
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.WinForms.Common.Classes
    Public NotInheritable Class CLS_Directory
        ''' <summary>Carpeta que el usuario elige; vacío cuando cancela.</summary>
        Public Shared Function SelectPath() As String
            Using Dialogo As New FolderBrowserDialog
                Return If(Dialogo.ShowDialog() = DialogResult.OK, Dialogo.SelectedPath, String.Empty)
            End Using
        End Function
    End Class
End Namespace
