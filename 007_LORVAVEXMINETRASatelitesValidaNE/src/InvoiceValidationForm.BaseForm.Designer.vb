Imports DevExpress.Utils

Partial Class InvoiceValidationForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

End Class
