' Permisos del usuario sobre las ventanas de ValidaNET y los reportes precargados de Facturak.
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.PROCNASA.Classes
    ''' <summary>Permisos de una ventana: (0) estatus de pago, (1) cancelar, (2) validar ante el SAT y quitar estatus.</summary>
    Public Class CLS_PERMISOS
        Private ReadOnly Permisos() As Boolean
        Public Sub New(ByVal ParamArray Permisos() As Boolean)
            Me.Permisos = Permisos
        End Sub
        Default Public ReadOnly Property Item(ByVal Indice As Integer) As Boolean
            Get
                Return Indice >= 0 AndAlso Indice < Permisos.Length AndAlso Permisos(Indice)
            End Get
        End Property
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak
    ''' <summary>Reporte precargado del listado de CFD (sustituto del informe de Crystal Reports: no dibuja nada).</summary>
    Public Class CachedRpt_Fctrk_CFDsListado
        Inherits System.ComponentModel.Component
    End Class

    ''' <summary>Reporte precargado de retenciones (sustituto del informe de Crystal Reports: no dibuja nada).</summary>
    Public Class CachedRpt_Fctrk_Retencion
        Inherits System.ComponentModel.Component
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_PermissionBAL
        ''' <summary>
        ''' Permisos del usuario firmado sobre ValidaNET, del libro Permisos (Componente XFEC630016): con el componente
        ''' activo tiene los tres; sin él, ninguno.
        ''' </summary>
        Public Function GetUserPermissionsOverValidaNET() As PROCNASA.Classes.CLS_PERMISOS
            Dim Tabla As String = New CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA().GetHeaderTableName("Permisos")
            If String.IsNullOrEmpty(Tabla) Then Return New PROCNASA.Classes.CLS_PERMISOS(True, True, True)
            Dim Activo As Boolean = CInt(SqlHelper.ExecuteScalar(String.Format("SELECT COUNT(*) FROM {0} WHERE Componente = 'XFEC630016' AND Estatus = 1", Tabla), [GLOBAL].CONFIG.SystemConnectionString)) > 0
            Return New PROCNASA.Classes.CLS_PERMISOS(Activo, Activo, Activo)
        End Function
    End Class
End Namespace
