Namespace LORVAVEX.PROCNASA.Enumeraciones
    ''' <summary>
    ''' Tipos de opción de menú que abren una ventana genérica del libro electrónico (img_MNUTipoOpcion).
    ''' </summary>
    Public NotInheritable Class TiposDeFormulario
        Public Const Catalogo As String = "CATALOGO"
    End Class

    ''' <summary>
    ''' Propiedades de una opción de menú que tienen texto por idioma.
    ''' </summary>
    Public Enum MenuOptionIDOption
        Caption
    End Enum

    ''' <summary>
    ''' Posición de cada columna en las filas de CLS_RibbonConfiguration.GetSimpleTable.
    ''' </summary>
    Public Enum Cat_Ribbonconfiguration
        rbc_RBCId
        rbc_PRCCodigo
        rbc_RBCDescripcion
        rbc_RBCTipoItem
        rbc_RBCParentId
    End Enum

    ''' <summary>
    ''' Posición de cada columna en las filas de CONST_SQL_SELECT_MENU_OPT; la primera es el Id de la opción,
    ''' igual que en Cat_Ribbonconfiguration.
    ''' </summary>
    Public Enum Cat_OpcionesMenu
        menu_MNUId
        menu_PRCCodigo
        menu_MNUNombreCaption
        img_MNUTipoOpcion
    End Enum

    ''' <summary>
    ''' Constantes de los menús de Estuder: tipos de opción, ventanas que los muestran, idioma y consultas.
    ''' </summary>
    Public Module ModMenus
        ''' <summary>Idioma de los textos que registra el instalador (cat_idiomas): español.</summary>
        Public Const IdIdioma As Integer = 1

        Public Const CODIGO_CATALOGO As String = TiposDeFormulario.Catalogo
        Public Const CONST_NAME_CAT_VACIO As String = "CATALOGO_VACIO"
        Public Const CONST_NAME_PRO_EDIT As String = "PROCESO_EDITABLE"
        Public Const CONST_NAME_TRANSACCION As String = "TRANSACCION"

        ''' <summary>Ventanas genéricas que abren las opciones, por tipo de opción.</summary>
        Public Const CONST_WIN_CATALOGO_ES As String = "Catalogo"
        Public Const CONST_WIN_CATALOGO_VACIO_ES As String = "CatalogoVacio"
        Public Const CONST_WIN_PROCESO_EDITABLE_ES As String = "ProcesoEditable"
        Public Const CONST_WIN_TRANSACCION_ES As String = "Transaccion"

        ''' <summary>Opciones de menú con su tipo; columnas en el orden de Cat_OpcionesMenu.</summary>
        Public Const CONST_SQL_SELECT_MENU_OPT As String =
            "SELECT m.menu_MNUId, m.menu_PRCCodigo, m.menu_MNUNombreCaption, o.img_MNUTipoOpcion " &
            "FROM cat_menu m INNER JOIN cat_opcionesmenu o ON o.img_MNUId = m.menu_MNUId"

        ''' <summary>
        ''' Registra (o vuelve a registrar) el texto de una propiedad de la opción de menú en la ventana que la
        ''' muestra, tomado del menú. Formato: {0} ventana, {1} Id de la opción, {2} propiedad, {3} idioma.
        ''' </summary>
        Public Const CONST_SQL_ADD_MENU_OPCION_IDIOMA As String =
            "DELETE FROM cat_opcionesmenuidioma WHERE omi_MNUId = {1} AND omi_IDIId = {3} AND omi_OMIVentana = '{0}' AND omi_OMIPropiedad = '{2}'; " &
            "INSERT INTO cat_opcionesmenuidioma (omi_MNUId, omi_IDIId, omi_OMIVentana, omi_OMIPropiedad, omi_OMITexto) " &
            "SELECT menu_MNUId, {3}, '{0}', '{2}', menu_MNUNombreCaption FROM cat_menu WHERE menu_MNUId = {1}; "
    End Module
End Namespace
