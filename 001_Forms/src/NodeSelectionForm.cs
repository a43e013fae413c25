/*
 * Shows the black-list hierarchy in a tree and turns the user's pick into rows of OutputTable.
 * Form_Load starts a background load through CLS_VerificationLNBL, whose callbacks fill the tree
 * and toggle the splash screen. On accept, the focused node gets one row whose PATH is built by
 * climbing CODIGO/MODALIDAD links in the loaded table. Each descendant in the tree then gets a row
 * whose PATH extends that path. The caller should read Accepted, and OutputTable only when it is
 * true, after the form closes.
 */
using System;
using System.Data;
using System.Windows.Forms;
using DevExpress.XtraTreeList.Nodes;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Process;
using LORVAVEX.PROCNASA.BackgroundTask;
using LORVAVEX.PROCNASA.Controls;

/// <summary>
/// <para>Descripción     : Permite seleccionar un nodo del árbol de listas negras y obtener la lista seleccionada junto con sus sublistas</para>
/// </summary>
public sealed partial class NodeSelectionForm : LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm
{
    /// <summary>
    /// Holds the loaded hierarchy; it stays null until the LOAD_DGV callback arrives, and the
    /// accept handler checks for that.
    /// </summary>
    private CTRL_LoadingSplash objWaitScr;
    private DataTable dtblListasNegraTable;
    CLS_VerificationLNBL objBuscaCli;
    /// <summary>
    /// Gets its columns in Form_Load, and rows only from the accept handler and AddTreeListNodes,
    /// which write the same five column names.
    /// </summary>
    public DataTable OutputTable = new DataTable();
    /// <summary>
    /// Set to true only after OutputTable has been filled; the exit button sets it to false.
    /// </summary>
    public bool Accepted = false;

    #region Construcotr y Destructor
    public NodeSelectionForm()
    {
        InitializeComponent();
    }
    #endregion

    #region Metodos Locales
    /// <summary>
    /// Inicializa el proceso de carga de listas y las columnas de la tabla de salida
    /// </summary>
    private void Form_Load(object sender, EventArgs e)
    {
        FormNameBarStaticItem.Caption = this.Name;
        
        objWaitScr = new CTRL_LoadingSplash(this);
        CLS_LorvavexProcess_Info ObjLorvavexProcess = ObtenerProcesoFiltroListas();
        objBuscaCli = new CLS_VerificationLNBL(ObjLorvavexProcess, string.Empty);
        // The handler is attached before LoadEmpresasByDivision, so callbacks raised during the
        // load reach the form.
        objBuscaCli.OnCallback += new CLS_VerificationLNBL.Callback(ConnBackground_CallbackEventHandler);
        
        //Cargar Lista por Defecto
        objBuscaCli.SetIsAuto(false);
        objBuscaCli.SetWithForm(true);
        objBuscaCli.SetWithServer0(false);
        objBuscaCli.LoadEmpresasByDivision();

        OutputTable.Columns.Add("MODALIDAD", typeof(string));
        OutputTable.Columns.Add("DEFAULT", typeof(string));
        OutputTable.Columns.Add("NAME", typeof(string));
        OutputTable.Columns.Add("PATH", typeof(string));
        OutputTable.Columns.Add("LDTABLENAME", typeof(string));
    }

    private void barButtonAceptar_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        // Blocks accepting before any data has arrived or when the load returned no rows.
        if (dtblListasNegraTable == null || dtblListasNegraTable.Rows.Count == 0)
        {
            MessageBox.Show("No se puede aceptar la información, ¡Verifique!", "ADVERTENCIA", MessageBoxButtons.OK);
            return;
        }

        string strLista = this.TreeListBlackList.FocusedNode.GetDisplayText("MODALIDAD");
        DataRow DataRow;
        string strDefault = this.TreeListBlackList.FocusedNode.GetDisplayText("DEFAULT");
        string strName = this.TreeListBlackList.FocusedNode.GetDisplayText("NAME");
        string strPath = this.TreeListBlackList.FocusedNode.GetDisplayText("PATH");
        string strTableName = this.TreeListBlackList.FocusedNode.GetDisplayText("LDTABLENAME");
        string strRuta = string.Empty;
        string strNombre = string.Empty;
        TreeListNode ParentNode = this.TreeListBlackList.FocusedNode;
        // For a leaf, MODALIDAD holds the parent's code. With rows 1 "Root" (no MODALIDAD), 2
        // "Sub" (MODALIDAD 1) and a focused leaf "Item" (MODALIDAD 2), row 2 is found and strRuta
        // becomes "Root → Sub". strNombre becomes "Sub".
        if (ParentNode.Nodes.Count == 0)
        {
            // MODALIDAD is the key (CODIGO) of the node's parent.
            DataRow[] dataRows = dtblListasNegraTable.Select("CODIGO = '" + strLista + "'");
            if (dataRows.Length != 0)
            {
                strRuta = ConstruirConsulta(dtblListasNegraTable, dataRows[0]["MODALIDAD"].ToString()) + " → " + dataRows[0]["DEFAULT"].ToString();
                strNombre = dataRows[0]["DEFAULT"].ToString();
            }
        }
        else
        {
            // For a node with children, the ancestor chain comes from its MODALIDAD. Focusing
            // "Sub" gives "Root".
            strRuta = ConstruirConsulta(dtblListasNegraTable, strLista);
        }

        // An empty route means a top-level node, so its path is just its own DEFAULT. Otherwise
        // DEFAULT is appended, so "Item" gives "Root → Sub → Item".
        string strItemPath = (string.IsNullOrEmpty(strRuta) ? strDefault : strRuta + " → " + strDefault) ?? string.Empty;

        DataRow = OutputTable.NewRow();
        DataRow["MODALIDAD"] = strLista;
        DataRow["DEFAULT"] = strDefault;
        // A leaf is named after its parent's DEFAULT; a node with children, or a leaf whose parent
        // was not found, keeps its own DEFAULT.
        DataRow["NAME"] = string.IsNullOrEmpty(strNombre) ? strDefault : strNombre;
        DataRow["PATH"] = strItemPath;
        DataRow["LDTABLENAME"] = strTableName;
        OutputTable.Rows.Add(DataRow);

        // Descendants are added after the focused node's row, in depth-first order.
        AddTreeListNodes(ParentNode, strDefault, strItemPath);

        Accepted = true;
        this.Close();
    }

    /// <summary>
    /// Atiende las respuestas del proceso de carga en segundo plano
    /// </summary>      
    private void ConnBackground_CallbackEventHandler(object sender, CLS_BackgroundResponseInfo e)
    {
        try
        {
            // Dispatches on the step name sent by the background process; unknown steps are
            // ignored.
            switch (e.StepCustom)
            {

                case "SHOW_DIALOG":
                    // bEnableEvents stays false while the splash is shown, until ENABLE_PROPERTIES
                    // sets it back.
                    bEnableEvents = false;
                    objWaitScr.Show(e.MssgGral, e.MssgDet);
                    break;

                case "LOAD_DGV":
                    // The table is kept because the accept handler searches it with Select.
                    dtblListasNegraTable = e.TableValue;                      
                    TreeListBlackList.DataSource = dtblListasNegraTable;
                    TreeListBlackList.ExpandAll();
                    break;

                case "HIDE_DIALOG":
                    objWaitScr.SetProgressValue(100);
                    objWaitScr.Refresh();
                    // Blocks the calling thread for one second with the progress bar at 100 before
                    // the message appears.
                    System.Threading.Thread.Sleep(1000);
                    MessageBox.Show("Lista de Negra Actualizada Exitosamente", "ADVERTENCIA", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    break;

                case "ENABLE_PROPERTIES":
                    bEnableEvents = true;
                    objWaitScr.Hide();
                    break;
                
                case "MSSG_INFORM":
                    MessageBox.Show(e.MssgGral, "ADVERTENCIA", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    break;
                    
                case "MSSG_ALERT":
                    MessageBox.Show(e.MssgGral, "ADVERTENCIA", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    break;
            }
        }
        catch (Exception oEx)
        {
            MessageBox.Show(oEx.Message, "ADVERTENCIA", MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }

    /// <summary>
    /// Agrega a la tabla de salida los nodos descendientes del nodo indicado
    /// </summary>
    private void AddTreeListNodes(TreeListNode ParentNode, string strDefaultItem, string strItemPath)
    {
        try
        {
            DataRow DataRow;
            // Each child row's NAME is the child's own DEFAULT when it has children. Otherwise it
            // is strDefaultItem, the DEFAULT of the nearest ancestor passed down. Under "Sub", the
            // leaf "Item" gets NAME "Sub" and PATH "Root → Sub → Item".
            foreach (TreeListNode NodoHijo in ParentNode.Nodes)
            {
                DataRow = OutputTable.NewRow();
                DataRow["MODALIDAD"] = NodoHijo.GetValue("MODALIDAD").ToString();
                DataRow["DEFAULT"] = NodoHijo.GetValue("DEFAULT").ToString();

                DataRow["NAME"] = NodoHijo.Nodes.Count > 0 ? NodoHijo.GetValue("DEFAULT").ToString() : strDefaultItem;
                DataRow["PATH"] = strItemPath + " → " + NodoHijo.GetValue("DEFAULT").ToString();
                DataRow["LDTABLENAME"] = NodoHijo.GetValue("LDTABLENAME").ToString();
                OutputTable.Rows.Add(DataRow);
                if (NodoHijo.Nodes.Count > 0)
                {
                    // Recurses with the child as the new ancestor, so deeper leaves are named
                    // after it and the path keeps growing.
                    AddTreeListNodes(NodoHijo, NodoHijo.GetValue("DEFAULT").ToString(), strItemPath + " → " + NodoHijo.GetValue("DEFAULT").ToString());
                }
            }
        }
        catch (Exception ex)
        {
            // Rethrows as a plain Exception carrying only the original message.
            throw new Exception(ex.Message);
        }
    }

    /// <summary>
    /// Permite obtener los datos del proceso de filtro de listas negras
    /// </summary>
    private CLS_LorvavexProcess_Info ObtenerProcesoFiltroListas()
    {

        // The ISAUTO, SERVER0 and FORM flags agree with the SetIsAuto, SetWithServer0 and
        // SetWithForm calls made in Form_Load.
        return new CLS_LorvavexProcess_Info
        {
            Id = 1,
            PROCESSID = "PRC02",
            MODULE = "SAT_BLACK_LISTS_NET",
            NAME = "CARGA_LN_SAT",
            DESCRIPTION = "PROCESO QUE PERMITE CARGAR LAS LISTAS NEGRAS DE UN CARTERA EN PARTICULAR",
            ISAUTO = false,
            SERVER0 = false,
            FORM = true,
            SERVER0IP = LORVAVEX.PROCNASA.GLOBAL.CONFIG.SERVER0IP,
            SERVER0PORT = 3578                
        };
    }


    /// <summary>
    /// Walks up from the row whose CODIGO equals strItem, following MODALIDAD to the parent until
    /// MODALIDAD is empty. It joins the DEFAULT values from top to bottom with " → ", so code 2
    /// gives "Root → Sub". An unknown code returns an empty string, and the result then falls back
    /// as in the accept handler.
    /// </summary>
    private string ConstruirConsulta(DataTable dt, string strItem)
    {
        try
        {

            string PATH = string.Empty;

            DataRow[] dataRows = dt.Select("CODIGO = '" + strItem + "'");

            if (dataRows.Length > 0)
            {
                if (!string.IsNullOrEmpty(dataRows[0]["MODALIDAD"].ToString()))
                {
                    PATH = ConstruirConsulta(dt, dataRows[0]["MODALIDAD"].ToString()) + " → " + dataRows[0]["DEFAULT"].ToString();
                }
                else
                {
                    PATH = dataRows[0]["DEFAULT"].ToString();
                }
            }

            return PATH;
        }
        catch (Exception ex)
        {
            throw new Exception("error en la construccion" + ex.Message);
        }            
    }
    #endregion

    #region Métodos Controles

    private void Form_FormClosing(object sender, FormClosingEventArgs e)
    {
        
    }

    private void barButtonSalir_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        // Marks the result as not accepted, so the caller ignores OutputTable.
        Accepted = false;
        this.Close();
    }

    #endregion

    private void treeList2_Click(object sender, EventArgs e)
    {

    }
}
