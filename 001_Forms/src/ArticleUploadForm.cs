/// <summary>
/// Textos de la ventana de carga de documentos (frmDatosArchivo).
/// </summary>
public sealed partial class ArticleUploadForm
{
    /// <summary>
    /// Shown when no document file has been chosen yet.
    /// </summary>
    private const string Gs_MessageSaveTextFrmDatosArchivo = "Seleccione el archivo del documento.";
    /// <summary>
    /// Shown when the document description is empty.
    /// </summary>
    private const string Gs_MessageSaveDescripcionTextFrmDatosArchivo = "Escriba la descripción del documento.";
    private const string BlackListsMsg_TituloErrorTextFrmDatosArchivo = "Datos del archivo";
    private const string BlackListsMsg_TituloOKTextFrmDatosArchivo = "Documento guardado";
    /// <summary>
    /// The unit suffixes begin with a space so they can follow a number directly, as in "2.5" + "
    /// MB" giving "2.5 MB".
    /// </summary>
    private const string Gs_MegaBytesTextFrmDatosArchivo = " MB";
    private const string Gs_kilobytesTextFrmDatosArchivo = " KB";
    private const string Gs_MENSAJEESPERALABELCONTROLTEXTFRMDATOSARCHIVO = "Procesando documento, espere por favor...";
    private const string Gs_MensajeExitoSaveTextFrmDatosArchivo = "El documento se guardó.";
    private const string Gs_MESSAJENOEXISTEARCHIVOTEXTFRMDATOSARCHIVO = "El archivo no existe.";
    private const string Gs_BUSCANDOARCHIVO = "Buscar el archivo del documento";
    /// <summary>
    /// Uses the Windows Forms file-dialog filter syntax of description|patterns pairs. It offers
    /// two choices: the listed document types, or all files.
    /// </summary>
    private const string Gs_GS_DOCUMENTOSRELACIONADOSFILTRO = "Documentos (*.pdf;*.jpg;*.png;*.doc;*.docx;*.xls;*.xlsx)|*.pdf;*.jpg;*.png;*.doc;*.docx;*.xls;*.xlsx|Todos (*.*)|*.*";
}
