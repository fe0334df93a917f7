' Handles the sale screen's option actions: applying a card surcharge or return surcharge to the
' current sale row, choosing a client, choosing the employees for a sale line, and acting on the
' options dialog's result. The surcharge is written to the Ventas row keyed by
' AppState.CodigoVenta and then read back, so the labels show stored values. Option Compare Text
' makes string tests such as tipo <> "recargo" or Accion = "abono" case-insensitive.
Option Compare Text

Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades
Imports Redimensionar.Redimensionar
Imports Comprobaciones.Comprobaciones
Imports System.Drawing.Printing
Imports PanelTactil
Imports Clientes
Imports ImpresionVentas
Imports Empleados
Imports Avisos
Imports Ventas
Imports Gastos
Imports ConteoCierreCaja
Imports Buscar_Actualizaciones
Imports PermisosEmpleado
Imports Agenda
Imports ServicioCorreos
Imports EnvioEmail
Imports CajaHelpers

Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only acts when both porcentaje and importe are above zero. A tipo of "recargo" targets the
    ''' recargo/transferencia columns, and any other tipo targets RecargoDev/TransferenciaDev.
    ''' </summary>
    Private Sub ApplyCardSurcharge(ByVal localDatabase As ConexionBD.ConexionBD, ByVal importe As Double, ByVal porcentaje As Double, ByVal tipo As String)
        Dim campoRecargo As String = "recargo"
        Dim campoTransferencia As String = "transferencia"
        If tipo <> "recargo" Then
            campoRecargo = "RecargoDev"
            campoTransferencia = "TransferenciaDev"
        End If
        If porcentaje > 0 Then
            If importe > 0 Then
                ' Example: importe 200 and porcentaje 3 give 6. Rounding uses
                ' AppState.NumberFormat decimals, and exact midpoints go to the even digit.
                Dim sum As Double = Math.Round(importe * (porcentaje / 100), AppState.NumberFormat, MidpointRounding.ToEven)
                ' A plain surcharge is stored as a negative value (-6 in the example above), while
                ' the return variant stays positive.
                If tipo = "recargo" Then sum = -sum
                lblValRecargo.Text = sum
                ' InvariantCulture keeps a dot as the decimal separator in the SQL text whatever
                ' the machine locale is.
                Dim sumSql As String = sum.ToString(System.Globalization.CultureInfo.InvariantCulture)
                Dim sql3 As String = "recargo=" & sumSql & ", "
                sql3 = sql3 & campoRecargo & "=" & sumSql & ", valRecargo=" & sumSql & ", "
                sql3 = sql3 & campoTransferencia & "=" & porcentaje.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", "
                localDatabase.Update_BD_Local("Ventas", sql3, "Codigo=" & AppState.CodigoVenta)
                ' Reads ptePago and the surcharge back after the update, so the labels show what
                ' the database holds rather than the locally computed sum.
                Dim consulta As String = "SELECT ptePago," & campoRecargo & " FROM Ventas WHERE Codigo=" & AppState.CodigoVenta
                Dim resultado As OleDb.OleDbDataReader = localDatabase.ConsultaBD(consulta)
                If resultado.Read Then
                    CajaText_Pago.Text = FormatNumber(resultado.Item("ptePago"), AppState.NumberFormat, TriState.False, TriState.False, TriState.False)
                    lblValRecargo.Text = FormatNumber(resultado.Item(campoRecargo), AppState.NumberFormat, TriState.False, TriState.False, TriState.False)
                End If
                resultado.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when no client was picked, either because the dialog was cancelled or because
    ''' the code stayed "0000". Returns False after cambiarCliente has run.
    ''' </summary>
    Private Function SelectClient() As Boolean
        Dim fuecancelar As Boolean = False
        Dim seleccion As String = "0000"
        With frmBuscarClientes.Instance(AppState.Database, AppState.ID_CAJA)
            If .ShowDialog = Windows.Forms.DialogResult.OK Then seleccion = .codigoSeleccionado
            If seleccion = "0000" Then Return True
            Dim codCliente As String = seleccion
            cambiarCliente(codCliente)
        End With
        Return fuecancelar
    End Function

    ''' <summary>
    ''' With OCULTAR_EMPLEADO_VENTA set, the list holds only the logged-in employee's tag. Otherwise
    ''' venta must be convertible to AppState.SaleLine.
    ''' </summary>
    Private Function BuildEmployeeList(ByVal venta As Object)
        Dim resultado As New List(Of Object)
        resultado.Clear()
        If AppState.OCULTAR_EMPLEADO_VENTA Then
            resultado.Add(lbl_Empleado.Tag)
        Else
            Dim cliente As AppState.SaleLine = venta
            Dim cia As Boolean = False
            ' The flag passed on is True only for an anonymous client while PriceMode holds the
            ' string "True".
            If cliente.tipo = "Anonimo" And AppState.PriceMode = "True" Then cia = True
            ' ChildPanel is hidden while ObtenerEmpleadoVenta runs and is shown again afterwards.
            ChildPanel.Visible = False
            resultado = ObtenerEmpleadoVenta(cia)
            ChildPanel.Visible = True
        End If
        Return resultado
    End Function

    Private Sub OnOptionsClick(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOpcionesCaja.Click
        ' No option can run while a closed sale is open for modification.
        If frModificandoCerrada.Visible Then
            MsgBox("Hay una venta cerrada abierta para ser modificada." & vbCrLf & "Para realizar otras operaciones se debe cerrar esa modificación. (Botón 'Cancelar Modificación')", MsgBoxStyle.OkOnly, "Información")
            Return
        End If
        Dim posicion As Point
        ' Places the dialog just right of the vertical separator and below the first horizontal
        ' one, shifted by the configured margins. Its size fills the rest of ChildPanel.
        posicion.X = ChildPanel.Left + fr_SeparacionV.Left + fr_SeparacionV.Width + AppState.MARGEN_OPCIONES_X
        posicion.Y = ChildPanel.Top + fr_SeparacionH1.Top + fr_SeparacionH1.Height + AppState.MARGEN_OPCIONES_Y
        Dim tamano As New Size(ChildPanel.Width - (fr_SeparacionV.Left + fr_SeparacionV.Width), ChildPanel.Height - (fr_SeparacionH1.Top + fr_SeparacionH1.Height))
        Dim formOpciones As New frmOpcionesCaja(posicion, tamano, lbl_Empleado.Tag)
        Dim resultado As DialogResult = formOpciones.ShowDialog()

        If resultado = Windows.Forms.DialogResult.OK Then
            If formOpciones.Accion = "modificarVenta" Then
                LimpiarPantalla()
                MostrarVenta(formOpciones.VentaModificar)
            ElseIf formOpciones.Accion = "abono" Then
                Dim idv As Long = formOpciones.VentaModificar
                Dim tipo As String = "Venta"
                If formOpciones.esBoleta = True Then tipo = "Boleta"
                ' A credit note is opened as "Boleta" or "Venta" depending on esBoleta, for the
                ' client of that closed sale.
                Dim formAbono As Object = FormularioVentas("frmAbono", AppState.Database, AppState.ID_CAJA, idv, AppState.ItemLookup.obtenerCodClienteVentaCerrada(AppState.Database, idv, formOpciones.esBoleta), tipo, AppState.LatinCodPais)
                formAbono.ShowDialog()
                formAbono.Dispose()
                LimpiarPantalla()
            ElseIf formOpciones.Accion = "cambiarCliente" Then
                cambiarCliente(formOpciones.ClienteMostrar)
            ElseIf formOpciones.Accion = "NuevoPresupuesto" Then
                LimpiarPantalla()
                MostrarVenta(formOpciones.PresupuestoAbrir)
            End If
        End If
        ' The screen mode is applied even when the dialog was not closed with OK.
        If formOpciones.CambiaModoPantallaCaja Then
            If AppState.CurrentMode = "Tactil" Then
                fr_ItemsTactil.Visible = True
                Me.fr_ItemsClasica.Visible = False
                gridInfoTactil.Visible = True
            Else
                fr_ItemsTactil.Visible = False
                Me.fr_ItemsClasica.Visible = True
                gridInfoTactil.Visible = False
            End If
        End If
        formOpciones.Dispose()
        _inputBox.Focus()
    End Sub

    Private Sub OnGridCellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles gridItems.CellClick
        ' RowIndex is -1 for a column-header click, and it is passed on unchanged.
        AbrirGridConPortapapeles(e.RowIndex)
    End Sub
End Class
