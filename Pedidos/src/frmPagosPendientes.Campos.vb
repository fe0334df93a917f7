Partial Public Class frmPagosPendientes

    'pagos listados en gridHistorico, con el filtro de la busqueda
    Private _bindingSource As New BindingSource

End Class
