' Tabla de Estuder (db/20_estuder.sql): cat_ribbonconfiguration, los elementos del ribbon de cada programa.
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
    ''' <summary>
    ''' Elemento del ribbon: categoría, página u opción de menú (ItemType 0, 1 y 2).
    ''' </summary>
    Public Class CLS_RibbonConfigurationInfo
        Public Property Id As Integer
        Public Property Descripcion As String
        Public Property ParentId As Integer
        Public Property Order As Integer
        Public Property ItemType As Integer
        Public Property ProgramCode As String
        ''' <summary>Opción de menú (cat_menu) que abre un elemento de tipo 2.</summary>
        Public Property MenuOptionId As Integer
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
    ''' <summary>
    ''' Configuración del ribbon de Estuder.
    ''' </summary>
    Public Class CLS_RibbonConfiguration
        Public Enum RibbonConfigurationItemType
            Parent = 0
            Child = 1
            MenuOption = 2
        End Enum

        ''' <summary>
        ''' Elementos del ribbon; columnas en el orden de Enumeraciones.Cat_Ribbonconfiguration, y la descripción y el
        ''' programa otra vez con los nombres Description y ProgramCode.
        ''' </summary>
        Public Function GetSimpleTable() As DataTable
            Try
                Return SqlHelper.ExecuteDatatable("SELECT rbc_RBCId, rbc_PRCCodigo, rbc_RBCDescripcion, rbc_RBCTipoItem, rbc_RBCParentId, rbc_RBCDescripcion AS Description, rbc_PRCCodigo AS ProgramCode FROM cat_ribbonconfiguration ORDER BY rbc_RBCId",
                                                  [GLOBAL].CONFIG.EstuderConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_RibbonConfiguration.GetSimpleTable: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Opciones de menú que el ribbon puede abrir: Id y texto (menu_MNUNombreCaption, también llamado Opcion).
        ''' </summary>
        Public Function GetOptionMenu() As DataTable
            Try
                Return SqlHelper.ExecuteDatatable("SELECT m.menu_MNUId, m.menu_MNUNombreCaption, m.menu_MNUNombreCaption AS Opcion FROM cat_menu m INNER JOIN cat_opcionesmenu o ON o.img_MNUId = m.menu_MNUId ORDER BY m.menu_MNUId",
                                                  [GLOBAL].CONFIG.EstuderConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_RibbonConfiguration.GetOptionMenu: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Agrega una categoría o página y regresa su Id.
        ''' </summary>
        Public Function InsertParent(ByVal Info As CLS_RibbonConfigurationInfo) As Integer
            Return Insertar(Info, Nothing)
        End Function

        ''' <summary>
        ''' Agrega un elemento que abre la opción de menú Info.MenuOptionId y regresa su Id.
        ''' </summary>
        Public Function InsertChild(ByVal Info As CLS_RibbonConfigurationInfo) As Integer
            Return Insertar(Info, Info.MenuOptionId)
        End Function

        Private Function Insertar(ByVal Info As CLS_RibbonConfigurationInfo, ByVal MenuOptionId As Integer?) As Integer
            Try
                Info.Id = CInt(SqlHelper.ExecuteScalar("INSERT INTO cat_ribbonconfiguration (rbc_PRCCodigo, rbc_RBCDescripcion, rbc_RBCTipoItem, rbc_RBCParentId, rbc_RBCOrden, rbc_MNUId) VALUES (@p0, @p1, @p2, @p3, @p4, @p5); SELECT LAST_INSERT_ID();",
                                                       [GLOBAL].CONFIG.EstuderConnectionString, Info.ProgramCode, Info.Descripcion, Info.ItemType, Info.ParentId, Info.Order, MenuOptionId))
                Return Info.Id
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_RibbonConfiguration.Insertar: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
