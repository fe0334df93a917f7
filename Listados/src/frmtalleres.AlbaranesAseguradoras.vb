' Runs three invoice listings on a background thread once the user has picked a date range. Each
' button handler validates its fields by the button's Tag and shows frmFechas. It then copies the
' chosen dates into a new GenerarListado that uses the form's sqlBD connection, and starts the
' matching listing method on threadListado. While that thread runs, the UI thread polls it and
' pumps window messages, with the controls locked, then calls DesbloquearControles.
Imports System.Windows.Forms
Imports System.Threading
Imports Utilidades.Strings
Imports Utilidades
Imports ConexionBD
Imports ConexionBD.SqlHelper
Imports System.Drawing.Printing

Partial Public Class frmtalleres
    Inherits Form
    ''' <summary>
    ''' Passed as the fifth argument to frmFechas by every handler in this file.
    ''' </summary>
    Dim sincabecera As Boolean
    Dim Utilidades As Utilidades.Utilidades1
    Dim sqlBD As ConexionBD.ConexionBD
    ''' <summary>
    ''' Holds the worker thread of the most recently started listing; each handler replaces it.
    ''' </summary>
    Dim threadListado As Thread

    Private Sub cmdAlbaranesConvertidos_Click(sender As Object, e As EventArgs) Handles cmdAlbaranesConvertidos.Click
        ' The button's Tag picks which listing's fields are validated and is also passed on to the
        ' date dialog.
        If ValidarCampos(sender.Tag) Then
            Dim frm As New frmFechas(sqlBD, Utilidades, sender.Tag, False, sincabecera, False, False)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The dates and title are set before the thread starts, because the listing method
                ' reads them from this same instance.
                Listado = New GenerarListado(sqlBD)
                Listado.desde = frm.dtmdesde
                Listado.hasta = frm.dtmhasta
                ' The title comes from the button's caption; the other two handlers here leave
                ' TituloListado unset.
                Listado.TituloListado = cmdAlbaranesConvertidos.Text
                threadListado = New Thread(AddressOf Listado.CrearListadoAlbaranesConvertidosAFactura)
                threadListado.Start()
                LockControls(True)
                Dim HiloEnMarcha As Boolean = True
                ' Busy-waits on IsAlive while DoEvents keeps the form painting;
                ' LockControls(False) runs once, on the pass that sees the thread finished, just
                ' before the loop ends.
                Do While HiloEnMarcha
                    HiloEnMarcha = threadListado.IsAlive
                    Application.DoEvents()
                    If Not HiloEnMarcha Then LockControls(False)
                Loop
                DesbloquearControles(R1.GetStringMensaje(_Tfactura), "")
            End If
        End If
    End Sub

    Private Sub cmdFacturasAseguradora_Click(sender As Object, e As EventArgs) Handles cmdAseguradoras.Click
        If ValidarCampos(sender.Tag) Then
            Dim frm As New frmFechas(sqlBD, Utilidades, sender.Tag, False, sincabecera, False, False)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Listado = New GenerarListado(sqlBD)
                Listado.desde = frm.dtmdesde
                Listado.hasta = frm.dtmhasta
                ' Same flow as the handler above, but it starts the per-insurer invoice listing.
                threadListado = New Thread(AddressOf Listado.CrearListadoFacturasAseguradoras)
                threadListado.Start()
                LockControls(True)
                Dim HiloEnMarcha As Boolean = True
                Do While HiloEnMarcha
                    HiloEnMarcha = threadListado.IsAlive
                    Application.DoEvents()
                    If Not HiloEnMarcha Then LockControls(False)
                Loop
                DesbloquearControles(R1.GetStringMensaje(_Tfactura), "")
            End If
        End If
    End Sub

    Private Sub cmdFactuTotalizado_Click(sender As Object, e As EventArgs) Handles cmdAseguradorasTotal.Click
        If ValidarCampos(sender.Tag) Then
            Dim frm As New frmFechas(sqlBD, Utilidades, sender.Tag, False, sincabecera, False, False)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Listado = New GenerarListado(sqlBD)
                Listado.desde = frm.dtmdesde
                Listado.hasta = frm.dtmhasta
                ' Starts the totalized variant of the insurer invoice listing.
                threadListado = New Thread(AddressOf Listado.CrearListadoFacturasAseguradorasTotalizado)
                threadListado.Start()
                LockControls(True)
                Dim HiloEnMarcha As Boolean = True
                Do While HiloEnMarcha
                    HiloEnMarcha = threadListado.IsAlive
                    Application.DoEvents()
                    If Not HiloEnMarcha Then LockControls(False)
                Loop
                DesbloquearControles(R1.GetStringMensaje(_Tfactura), "")
            End If
        End If
    End Sub

End Class
