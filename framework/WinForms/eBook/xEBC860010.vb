Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks

Namespace LORVAVEX.MINETRA.WinForms.eBook.Forms
    ''' <summary>
    ''' Seguimiento de empresas del integrador: la configuración idConfigIntegrador.
    ''' </summary>
    Public Class CtrL_SeguimientoEmpresas
        Inherits UserControl
        Public Property idConfigIntegrador As Integer
    End Class

    ''' <summary>
    ''' Configuración del integrador: el documento CtrL_SeguimientoEmpresas1.idConfigIntegrador del libro del
    ''' integrador en el editor de documentos.
    ''' </summary>
    Public Class xEBC860010
        Inherits WinForms.eBook.xEBC110014

        Public ReadOnly CtrL_SeguimientoEmpresas1 As New CtrL_SeguimientoEmpresas

        Public Sub New()
            Me.Text = "Configuración del integrador"
            Me.OnlyOneDocument = True
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            Me.BookId = New CLS_Book().GetBookId(CLS_IntegradorConfigBAL.BookName)
            Me.DocumentNumber = CtrL_SeguimientoEmpresas1.idConfigIntegrador
            MyBase.OnLoad(e)
        End Sub
    End Class
End Namespace
