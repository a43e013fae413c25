''' <summary>
''' Constantes de las pantallas de cancelaciones: textos, nombres de columnas y de pasos del proceso en segundo plano.
''' </summary>
Friend Module CancelacionesConstantes
#Region "Respuesta de solicitudes con Excel (CancellationForm2)"
    ''' <summary>Columna Id de la solicitud, que también debe traer el Excel.</summary>
    Public Const gkcEBookMaster_ID As String = "Id"
    Public Const gkcmodelColumns_IdMaster As String = "Id"
    ''' <summary>Id de la solicitud que liga su detalle.</summary>
    Public Const gkcFacturasCancelacion_ID As String = "IdCancelacion"
    ''' <summary>
    ''' This holds the same text as GRD_CANCELACION_COLUMN in the monitor region, and 39 matches
    ''' GRD_CANCELACION_COLUMN_NAME, so changing one name without its twin makes the two screens
    ''' name the column differently.
    ''' </summary>
    Public Const gkcFacturasCancelacion_Estatus As String = "EstatusCancelacion"
    Public Const gkc_EstatusCancelacion As String = "EstatusCancelacionTexto"
    Public Const gkcElement_DescripcionEstatus As String = "DescripcionEstatus"
    Public Const gkcElement_Advancement As String = "Solicitudes"
    Public Const gkcElement_AdvInterests As String = "Detalles"
    Public Const gkcRelation_AdvInterests As String = "FK_Detalles"
    ' Pasos del proceso en segundo plano.
    Public Const gkcInitC_Mimo As String = "Iniciar"
    ''' <summary>
    ''' Each step name is a distinct string, so a step can be told apart by its text alone; two
    ''' steps sharing a value could not be distinguished.
    ''' </summary>
    Public Const gkcChangePos_2 As String = "Avance"
    Public Const gkcItem_Mimo As String = "ErrorSolicitud"
    Public Const gkcmimo_ItemMssg As String = "SolicitudRespondida"
    Public Const gkcmimo_MssgBox As String = "Resultado"
    Public Const gkcClose_Show_FrmWait As String = "Error"
    Public Const gkcInitC_Calback As String = "Terminado"
    Public Const gkcEndC_Mimo As String = "Fin"
    ' Textos.
    Public Const gkcFrmCaption As String = "CancelaNET"
    Public Const gkcFrmTitleMssg1 As String = "Aceptar cancelación"
    Public Const gkcFrmTitleMssg2 As String = "Rechazar cancelación"
    ''' <summary>
    ''' These lowercase verbs fit the {0} slot of gkcTxtMssg_Mssg11, 13 and 15; for example, Mssg13
    ''' with "rechazar" reads "¿Desea rechazar la solicitud de cancelación seleccionada?".
    ''' </summary>
    Public Const gkcTxtCancel2007 As String = "aceptar"
    Public Const gkcTxtCancel2009 As String = "rechazar"
    Public Const gkcGral_CancelCfdi As String = "Respuesta de solicitudes de cancelación"
    Public Const gkcExcpt_ConfigData As String = "No fue posible cargar las solicitudes de cancelación: {0}"
    Public Const gkcTxtMssg_Mssg03 As String = "El proceso terminó."
    Public Const gkcTxtMssg_Mssg05 As String = "Respondiendo las solicitudes de cancelación..."
    Public Const gkcTxtMssg_Mssg11 As String = "Importe primero el Excel con las solicitudes que desea {0}."
    Public Const gkcTxtMssg_Mssg12 As String = "Seleccione al menos una solicitud de cancelación."
    ''' <summary>
    ''' This is the plural form of Mssg13, with the same {0} verb slot.
    ''' </summary>
    Public Const gkcTxtMssg_Mssg13 As String = "¿Desea {0} la solicitud de cancelación seleccionada?"
    Public Const gkcTxtMssg_Mssg15 As String = "¿Desea {0} las solicitudes de cancelación seleccionadas?"
    Public Const gkcTxtMssg_Mssg16 As String = "Ocurrió el siguiente error al responder las solicitudes: {0}"
    Public Const gkcTxtMssg_Mssg17 As String = "No se ha importado el Excel con las solicitudes."
    ''' <summary>
    ''' {0} is the position and {1} the total, as in "Respondiendo solicitud 3 de 10...".
    ''' </summary>
    Public Const gkcTxtMssg_Mssg19 As String = "Respondiendo solicitud {0} de {1}..."
    Public Const gkcTxtMssg_Mssg26 As String = "Proceso terminado"
    ''' <summary>
    ''' Mssg28 adds a leading {0} before the same counts, so its arguments shift by one compared
    ''' with this message.
    ''' </summary>
    Public Const gkcTxtMssg_Mssg27 As String = "Se respondieron {0} de {1} solicitudes."
    Public Const gkcTxtMssg_Mssg28 As String = "{0}: se respondieron {1} de {2} solicitudes."
    Public Const gkcTxtMssg_Mssg29 As String = "Ocurrió un error al responder las solicitudes: {0}"
    ''' <summary>
    ''' This has the same text as Mssg17.
    ''' </summary>
    Public Const gkcTxtMssg_Mssg30 As String = "No se ha importado el Excel con las solicitudes."
    Public Const gkcTxtMssg_Mssg31 As String = "El Excel no tiene la columna Id de las solicitudes."
#End Region

#Region "Monitor de cancelaciones (CancellationMonitorForm)"
    Public Const TITLE As String = "Monitor de cancelaciones"
    Public Const VERSION_INFO As String = "CancelaNET 1.0"
    Public Const VAR_ANSWER_PROV_MSG_SENDED As String = "Monitor de respuestas de cancelación iniciado."
    ''' <summary>Configuración del monitor: el archivo del proyecto que escribe CancelationConfigForm2.</summary>
    Public ReadOnly Property ARCHIVO_CONFIGURACION_PROYECTOS As String
        Get
            ' The name is rebuilt on every read, so it follows any change to the project code; a
            ' project code of 7 gives "CancelaNET_7.xpacet", the same pattern the configuration
            ' form uses for its load and save.
            Return $"CancelaNET_{LORVAVEX.PROCNASA.[GLOBAL].CONFIG.ProjectCode}.xpacet"
        End Get
    End Property
    ''' <summary>
    ''' Year, month and day give eight digits with no separators, so these texts sort
    ''' chronologically as plain strings.
    ''' </summary>
    Public Const FORMAT_FECHA_HOY As String = "yyyyMMdd"
    ''' <summary>
    ''' The day comes first and HH gives a 24-hour clock.
    ''' </summary>
    Public Const FORMAT_FECHA_HORA As String = "dd/MM/yyyy HH:mm:ss"
    ''' <summary>Columna con el estatus de cancelación (número) y la de su texto.</summary>
    Public Const GRD_CANCELACION_COLUMN As String = "EstatusCancelacion"
    Public Const GRD_CANCELACION_COLUMN_NAME As String = "EstatusCancelacionTexto"
#End Region

    ''' <summary>Título de los avisos del administrador de cancelaciones (CancellationRequestForm).</summary>
    Public Const CONST_WARNING_MESSAGE As String = "Advertencia"
End Module
