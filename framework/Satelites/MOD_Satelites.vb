Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasCore.Entity
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasCore.Entity
    ''' <summary>
    ''' Satélites de LORVAVEX que guardan comprobantes.
    ''' </summary>
    Public Enum CLS_Satellite
        Guardata = 0
        AuditaNet = 1
        ValidaNet = 2
        Facturak = 3
    End Enum
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak
    ''' <summary>
    ''' Estado global de Facturak.
    ''' </summary>
    Public Module MOD_General
        ''' <summary>Configuración general de la facturación que cargó la última pantalla u opción.</summary>
        Public gGeneralConfig As CLS_GeneralConfigInfo
    End Module

    ''' <summary>
    ''' Funciones de Facturak para llegar a los satélites de otros proyectos.
    ''' </summary>
    Public Module MOD_Funciones
        ''' <summary>Libro que cada satélite instala en la base de su proyecto.</summary>
        Private ReadOnly LibrosSatelite As New Dictionary(Of CLS_Satellite, String) From {
            {CLS_Satellite.Guardata, Business.CLS_gMaestraBAL.BookName},
            {CLS_Satellite.AuditaNet, New AuditaNET.Core.EntityObjects.CLS_gMaestraSATFieldNames().Libro},
            {CLS_Satellite.ValidaNet, BusinessLayer.CLS_ReceivedComprobanteBAL.BookName},
            {CLS_Satellite.Facturak, BusinessLayer.CLS_ComprobanteBAL.BookName}}

        ''' <summary>
        ''' Regresa Nothing cuando el satélite está instalado en la base de la conexión (su libro está en MAESTRA);
        ''' si no, el aviso que lo dice.
        ''' </summary>
        Public Function GetSatelliteAlert(ByVal ConnectionString As String, ByVal Satelite As CLS_Satellite) As String
            Try
                Dim Tabla As String = New CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = ConnectionString}.GetHeaderTableName(LibrosSatelite(Satelite))
                If Not String.IsNullOrEmpty(Tabla) Then Return Nothing
                Return String.Format("El satélite {0} no está instalado en el proyecto.", Satelite)
            Catch ex As Exception
                Throw New Exception(String.Format("MOD_Funciones.GetSatelliteAlert: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Conexión a la base del sistema (eBook) del proyecto: primero la tabla de proyectos local, luego el
        ''' servicio de licencias. Un Id de 0 o menos es el proyecto en uso.
        ''' </summary>
        Public Function GetProjectConnectionString(ByVal ProjectId As Integer) As String
            Try
                If ProjectId <= 0 Then Return [GLOBAL].CONFIG.SystemConnectionString
                Dim Proyecto As CLS_ProjectInfo = New CLS_Project().GetProjectFromSys(ProjectId)
                If Proyecto Is Nothing Then Proyecto = New CLS_LicenseServiceProxy().GetProject(ProjectId)
                If Proyecto Is Nothing Then Throw New Exception(String.Format("El proyecto {0} no está registrado.", ProjectId))
                Return SqlHelper.BuildSQLConnectionString(Proyecto.EbookServer, Proyecto.EbookUser, Proyecto.EbookPassword, Proyecto.EbookDatabase)
            Catch ex As Exception
                Throw New Exception(String.Format("MOD_Funciones.GetProjectConnectionString: {0}", ex.Message))
            End Try
        End Function
    End Module

    ''' <summary>
    ''' Tipos de comprobante del SAT; la inicial del nombre es la clave (I, E, T, N, P).
    ''' </summary>
    Public Enum TypeCFD
        Ingreso
        Egreso
        Traslado
        Nomina
        Pago
    End Enum
End Namespace
