Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades
Imports Redimensionar.Redimensionar
Imports PanelTactil
Imports PermisosEmpleado.PermisosEmpleado
Imports Comprobaciones.Comprobaciones
Imports Proveedores.Proveedores
Imports Microsoft.Reporting.WinForms
Imports ServicioCorreos.ServicioCorreos
Imports EnvioEmail.EnvioEmail

Partial Public Class frmPedidos

    Inherits System.Windows.Forms.Form

End Class
