-- CancelaNET cancellation screens: the columns of the "FacturasCancelacion" book that hold the
-- comprobante a request is about and the last time its status was checked with the SAT
-- (CLS_FacturasCancelacion_Info.Cancelaciones.vb).
USE eBook;
ALTER TABLE FacturasCancelacion
  ADD COLUMN IF NOT EXISTS TipoComprobante VARCHAR(5) NULL,
  ADD COLUMN IF NOT EXISTS ComprobanteId INT NULL,
  ADD COLUMN IF NOT EXISTS ComprobanteBookId INT NULL,
  ADD COLUMN IF NOT EXISTS OperacionId INT NULL,
  ADD COLUMN IF NOT EXISTS OperacionBookId INT NULL,
  ADD COLUMN IF NOT EXISTS FechaVerificacion DATETIME NULL;
-- CancelInvoicesForm shows and requires the issuer's name of the invoices to cancel.
ALTER TABLE ComprobantesACancelar ADD COLUMN IF NOT EXISTS NombreEmisor VARCHAR(255) NULL;
