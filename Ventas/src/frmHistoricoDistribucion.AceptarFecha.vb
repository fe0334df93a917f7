Imports System.Data.SqlClient
Imports ConexionBD.ConexionBD
Imports FacturacionElectronicaPV.FacturacionElectronica
Imports FacturacionElectronicaPV.GeneradorXML
Imports FacturacionElectronicaPV.Enumerados
Imports Utilidades.Utilidades
Imports Comprobaciones.Comprobaciones
Imports Listados.Listados
Imports System.Drawing.Printing
Imports PermisosEmpleado.PermisosEmpleado

Partial Public Class frmHistoricoDistribucion
    Inherits System.Windows.Forms.Form

    'cargar los datos
    Private Sub cmdAceptarFecha_Click(sender As Object, e As EventArgs) Handles cmdAceptarFecha.Click
        'si el informe no es por prevision, pasamos las fechas
        CargarDatosTabla(cbTipoInforme.SelectedValue <> enumTipoInformeDistribucionVendedor.Prevision, cbTipoInforme.SelectedValue <> enumTipoInformeDistribucionVendedor.DistribucionReal) 'si es prevision paso el valor opuesto, si no siempre paso las fechas
    End Sub

End Class
