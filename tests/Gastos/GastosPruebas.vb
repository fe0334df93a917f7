Imports Gastos

''' <summary>Gastos: alta, histórico (pago, modo pagar) y devolución, por sus formularios, sobre la base de prueba.</summary>
Public Class GastosPruebas

    ''' <summary>
    ''' Seeds the single supplier and payment method whose buttons the tests press by their text,
    ''' then returns the connection the forms use.
    ''' </summary>
    Private Shared Function ConProveedor(bd As BaseDatosPrueba) As ConexionBD.ConexionBD
        bd.Ejecutar("INSERT INTO proveedores (codigo_prov, nombre) VALUES (7, 'Papelería Sur')")
        bd.Ejecutar("INSERT INTO FormasPago (IdFormaPago, Nombre) VALUES (1, 'Efectivo')")
        Return Conexion(bd)
    End Function

    ''' <summary>Un gasto de 100 € al 21 % de IVA, con los pasos del asistente.</summary>
    Private Shared Sub RellenarGasto(f As frmAltaGastos, documento As String)
        ' The wizard steps go in order: the expense type, the supplier picked by its button text,
        ' next, then the document and amount fields.
        CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdGastoFiscal"))
        ' The assert fails here if no button with the supplier's name could be pressed in the
        ' panel.
        Assert.True(PulsarBoton(Ctl(Of Control)(f, "panelProveedor"), "Papelería Sur"))
        CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdSiguiente"))
        Ctl(Of TextBox)(f, "txtNumDoc").Text = documento
        Ctl(Of ComboBox)(f, "cbConceptos").Text = "Material de oficina"
        Ctl(Of TextBox)(f, "txtNeto").Text = "100"
        Ctl(Of TextBox)(f, "txtTipoImpuesto").Text = "21"
        ' A net of 100 at 21 % gives 121 in the total box as soon as both boxes are filled, before
        ' the detail line is saved.
        Assert.Equal(121.0, CDbl(Ctl(Of TextBox)(f, "txtImporte").Text))
        ' The detail line is saved before moving on, so the header has a tax line to write.
        CierreDialogos.Pulsar(Ctl(Of Button)(f, "btnGuardarDetalle"))
        CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdSiguiente"))
    End Sub

    <Fact>
    Public Sub AltaDeGastoPagadoGrabaCabeceraImpuestosYPago()
        Using bd As New BaseDatosPrueba()
            Dim f As frmAltaGastos = frmAltaGastos.Instance(ConProveedor(bd), Util(bd))
            Try
                f.Show()
                RellenarGasto(f, "F-1")
                ' Guardar only appears on the last step. Pressing Efectivo and then save-and-new
                ' writes the header, the tax line and the payment.
                Assert.True(Ctl(Of Button)(f, "cmdGuardar").Visible)
                Assert.True(PulsarBoton(Ctl(Of Control)(f, "PanelFPago"), "Efectivo"))
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdNuevoGasto"))

                Assert.Equal(121.0, CDbl(bd.Valor("SELECT importe FROM GastosCab WHERE num_factura = 'F-1'")))
                ' Paid in full: nothing is owed, and the state is Pagado.
                Assert.Equal(0.0, CDbl(bd.Valor("SELECT deuda_actual FROM GastosCab")))
                Assert.Equal("Pagado", bd.Valor("SELECT estado FROM GastosCab"))
                ' 7 is the code of the supplier seeded in ConProveedor.
                Assert.Equal(7L, CLng(bd.Valor("SELECT codProveedor FROM GastosCab")))
                Assert.Equal(21.0, CDbl(bd.Valor("SELECT importe_de_impuesto FROM GastosDet")))
                ' The payment row is type 'P' and covers the whole 121.
                Assert.Equal(121.0, CDbl(bd.Valor("SELECT Pagado FROM GastosPagos WHERE tipo = 'P'")))
                ' Guardar y nuevo deja el asistente en el primer paso.
                Assert.True(Ctl(Of Panel)(f, "frTipoGasto").Visible)
                Assert.Equal("", Ctl(Of TextBox)(f, "txtNumDoc").Text)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub GastoPendienteQuedaConTodaLaDeudaYSinPagos()
        Using bd As New BaseDatosPrueba()
            Dim f As frmAltaGastos = frmAltaGastos.Instance(ConProveedor(bd), Util(bd))
            Try
                f.Show()
                RellenarGasto(f, "F-2")
                ' Choosing pending shows the payment date picker, and the date chosen there
                ' becomes the estimated payment date.
                Ctl(Of RadioButton)(f, "optPendiente").Checked = True
                Assert.True(Ctl(Of DateTimePicker)(f, "dtpFechaPago").Visible)
                Ctl(Of DateTimePicker)(f, "dtpFechaPago").Value = New Date(2030, 1, 31)
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdGuardar"))

                Assert.Equal(121.0, CDbl(bd.Valor("SELECT deuda_actual FROM GastosCab")))
                Assert.Equal("Pendiente", bd.Valor("SELECT estado FROM GastosCab"))
                ' A pending expense writes no payment row, so the whole 121 stays as debt.
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM GastosPagos")))
                Assert.Equal("2030-01-31", CDate(bd.Valor("SELECT fecha_estimada_pago FROM GastosCab")).ToString("yyyy-MM-dd"))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Inserts expense num dated 2024-03-0num, so num must be 1 to 9 for the date to be valid. The
    ''' state is Pendiente when debt is above zero. Any amount already paid gets one 'P' payment of
    ''' importe minus deuda, for example 100 and 30 give a payment of 70.
    ''' </summary>
    Private Shared Sub GastoGrabado(bd As BaseDatosPrueba, num As Integer, importe As Double, deuda As Double)
        bd.Ejecutar("INSERT INTO GastosCab (numGasto, num_factura, fecha, codProveedor, Concepto, codFPago, Neto, Impuesto, importe, deuda_actual, devuelto, estado, prevision, GastoLaboral) " &
                    "VALUES (" & num & ", 'G" & num & "', '2024-03-0" & num & "', 7, 'Luz', 1, " & importe & ", 0, " & importe & ", " & deuda & ", 0, '" &
                    If(deuda > 0, "Pendiente", "Pagado") & "', 0, 0)")
        If importe > deuda Then
            bd.Ejecutar("INSERT INTO GastosPagos (num_pago, numGasto, FechaEmision, codFPago, Pagado, tipo) VALUES (" & num & ", " & num & ", '2024-03-0" & num & "', 1, " & (importe - deuda) & ", 'P')")
        End If
    End Sub

    ''' <summary>
    ''' Rows are found by their bound numGasto rather than by position, because the grid's order
    ''' need not follow insertion. The function returns -1 when the number is absent.
    ''' </summary>
    Private Shared Function Fila(grid As DataGridView, numGasto As Integer) As Integer
        For Each r As DataGridViewRow In grid.Rows
            If CInt(CType(r.DataBoundItem, DataRowView)("numGasto")) = numGasto Then Return r.Index
        Next
        Return -1
    End Function

    <Fact>
    Public Sub HistoricoPagaEnDosVecesHastaDejarElGastoPagadoYFiltraPorEstado()
        Using bd As New BaseDatosPrueba()
            Dim con As ConexionBD.ConexionBD = ConProveedor(bd)
            ' Expense 1 is paid in full (80, with one payment of 80). Expense 2 still owes its
            ' whole 100.
            GastoGrabado(bd, 1, 80, 0)
            GastoGrabado(bd, 2, 100, 100)
            Dim f As New frmHistoricoGastos(con, Util(bd))
            Try
                f.Show()
                Assert.Equal(2, Ctl(Of DataGridView)(f, "gridGastos").Rows.Count)
                ' The pending total counts only expense 2's 100. Unchecking chkPagados then hides
                ' the paid expense 1.
                Assert.Equal(100.0, CDbl(Ctl(Of TextBox)(f, "txtTotalPendiente").Text))
                Ctl(Of CheckBox)(f, "chkPagados").Checked = False
                Assert.Equal(1, Ctl(Of DataGridView)(f, "gridGastos").Rows.Count)

                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridGastos"), Fila(Ctl(Of DataGridView)(f, "gridGastos"), 2), 1)
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdPagarGasto"))
                ' The payment box offers the whole debt still owed.
                Assert.Equal(100.0, CDbl(Ctl(Of TextBox)(f, "txtPago").Text))
                ' Paying 60 of the 100 leaves 40 owed, and the expense stays Pendiente.
                Ctl(Of TextBox)(f, "txtPago").Text = "60"
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdGuardarPago"))
                Assert.Equal(40.0, CDbl(bd.Valor("SELECT deuda_actual FROM GastosCab WHERE numGasto = 2")))
                Assert.Equal("Pendiente", bd.Valor("SELECT estado FROM GastosCab WHERE numGasto = 2"))

                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridGastos"), Fila(Ctl(Of DataGridView)(f, "gridGastos"), 2), 1)
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdPagarGasto"))
                ' The offered amount is now the remaining 40, saved unchanged, which clears the
                ' debt. With paid expenses hidden, the grid goes empty.
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdGuardarPago"))
                Assert.Equal("Pagado", bd.Valor("SELECT estado FROM GastosCab WHERE numGasto = 2"))
                Assert.Equal(0, Ctl(Of DataGridView)(f, "gridGastos").Rows.Count)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ModoPagarListaSoloGastosConDeuda()
        Using bd As New BaseDatosPrueba()
            Dim con As ConexionBD.ConexionBD = ConProveedor(bd)
            GastoGrabado(bd, 1, 80, 0)
            GastoGrabado(bd, 2, 100, 30)
            ' The third argument True opens the history in pay mode.
            Dim f As New frmHistoricoGastos(con, Util(bd), True)
            Try
                f.Show()
                ' Only expense 2, which still owes 30, is listed, and it is row 0.
                Assert.Equal(1, Ctl(Of DataGridView)(f, "gridGastos").Rows.Count)
                Assert.Equal(0, Fila(Ctl(Of DataGridView)(f, "gridGastos"), 2))
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridGastos"), 0, 1)
                Assert.True(Ctl(Of Button)(f, "cmdPagoGasto").Visible)
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdPagoGasto"))
                ' The offered payment is the 30 still owed, not the 100 total.
                Assert.Equal(30.0, CDbl(Ctl(Of TextBox)(f, "txtPago").Text))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EliminarUnPagoDevuelveLaDeudaYEliminarElGastoBorraSusLineas()
        Using bd As New BaseDatosPrueba()
            Dim con As ConexionBD.ConexionBD = ConProveedor(bd)
            GastoGrabado(bd, 1, 80, 0)
            ' Expense 1 is paid by a single 80 payment and has one detail line, so both deletions
            ' below have something to remove.
            bd.Ejecutar("INSERT INTO GastosDet (numGasto, indice, Neto) VALUES (1, 1, 80)")
            Dim f As New frmHistoricoGastos(con, Util(bd))
            Try
                f.Show()
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridGastos"), 0, 1)
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdVerMovimientos"))
                Assert.Equal(1, Ctl(Of DataGridView)(f, "gridPagos").Rows.Count)
                ' Clicking the borrar cell of the only payment and confirming with Button4 removes
                ' it. The 80 goes back to debt and the state returns to Pendiente.
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridPagos"), 0, Ctl(Of DataGridView)(f, "gridPagos").Columns("borrar").Index)
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "Button4"))
                Assert.Equal(80.0, CDbl(bd.Valor("SELECT deuda_actual FROM GastosCab")))
                Assert.Equal("Pendiente", bd.Valor("SELECT estado FROM GastosCab"))

                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridGastos"), 0, 1)
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdEliminarGasto"))
                ' The delete screen shows the expense's document number, G1 as GastoGrabado builds
                ' it, before the deletion is confirmed.
                Assert.Equal("G1", Ctl(Of TextBox)(f, "txtNumero").Text)
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdEliminar"))
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM GastosCab")))
                ' Deleting the header also removes its detail lines.
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM GastosDet")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DevolucionNoPasaDeLoPagadoYQuedaComoMovimiento()
        Using bd As New BaseDatosPrueba()
            Dim con As ConexionBD.ConexionBD = ConProveedor(bd)
            ' Expense 1 has 100 paid. Expense 2 has nothing paid, so it has nothing to refund.
            GastoGrabado(bd, 1, 100, 0)
            GastoGrabado(bd, 2, 50, 50)
            Dim f As New frmDevolucionGastos(con, Util(bd))
            Try
                f.Show()
                ' Sin nada pagado no hay nada que devolver.
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridGastos"), Fila(Ctl(Of DataGridView)(f, "gridGastos"), 2), 1)
                Assert.False(Ctl(Of Button)(f, "cmdDevolverGasto").Enabled)

                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridGastos"), Fila(Ctl(Of DataGridView)(f, "gridGastos"), 1), 1)
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdDevolverGasto"))
                ' The refundable amount shown is what was paid, 100.
                Assert.Equal(100.0, CDbl(Ctl(Of Label)(f, "lblPendientePago").Text))
                Ctl(Of TextBox)(f, "txtPago").Text = "40"
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdGuardarPago"))
                ' The 40 refunded is kept in devuelto, and the debt stays at 0.
                Assert.Equal(40.0, CDbl(bd.Valor("SELECT devuelto FROM GastosCab WHERE numGasto = 1")))
                Assert.Equal(0.0, CDbl(bd.Valor("SELECT deuda_actual FROM GastosCab WHERE numGasto = 1")))

                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridGastos"), Fila(Ctl(Of DataGridView)(f, "gridGastos"), 1), 1)
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdDevolverGasto"))
                ' Opening the refund again offers 60, the 100 paid less the 40 already refunded.
                Assert.Equal(60.0, CDbl(Ctl(Of Label)(f, "lblPendientePago").Text))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MenuDeGastosAbreElHistoricoEnModoPagar()
        Using bd As New BaseDatosPrueba()
            Dim con As ConexionBD.ConexionBD = ConProveedor(bd)
            GastoGrabado(bd, 1, 100, 100)
            Dim menu As Gastos.frmPrincipal = Gastos.frmPrincipal.Instance(con, Util(bd), Nothing)
            Try
                menu.Show()
                CierreDialogos.Pulsar(Ctl(Of Button)(menu, "cmdPagarGastos"))
                ' The pay button opens the history form. Single fails if none, or more than one,
                ' is open.
                Dim h As frmHistoricoGastos = Application.OpenForms.OfType(Of frmHistoricoGastos)().Single()
                ' The pay-mode title, and only the expense with debt is listed.
                Assert.Equal("Seleccion de Gastos a pagar", Ctl(Of Label)(h, "lblTitulo").Text)
                Assert.Equal(1, Ctl(Of DataGridView)(h, "gridGastos").Rows.Count)
                h.Close()
            Finally
                menu.Close()
            End Try
        End Using
    End Sub

End Class
