Imports Gastos

''' <summary>Gastos: alta, histórico (pago, modo pagar) y devolución, por sus formularios, sobre la base de prueba.</summary>
Public Class GastosPruebas

    Private Shared Function Conexion(bd As BaseDatosPrueba) As ConexionBD.ConexionBD
        bd.Ejecutar("INSERT INTO proveedores (codigo_prov, nombre) VALUES (7, 'Papelería Sur')")
        bd.Ejecutar("INSERT INTO FormasPago (IdFormaPago, Nombre) VALUES (1, 'Efectivo')")
        Return New ConexionBD.ConexionBD(bd.Conexion, 0, 0)
    End Function

    Private Shared Function Util(bd As BaseDatosPrueba) As Utilidades.Utilidades1
        Return New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "TPV", "")
    End Function

    Private Shared Sub PulsarBotonPanel(panel As Control, texto As String)
        ControlesPrueba.Pulsar(ControlesPrueba.Buscar(Of Button)(panel, Function(b) b.Text = texto))
    End Sub

    ''' <summary>Un gasto de 100 € al 21 % de IVA, con los pasos del asistente.</summary>
    Private Shared Sub RellenarGasto(f As frmAltaGastos, documento As String)
        ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "cmdGastoFiscal"))
        PulsarBotonPanel(ControlesPrueba.Ctl(Of Control)(f, "panelProveedor"), "Papelería Sur")
        ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "cmdSiguiente"))
        ControlesPrueba.Ctl(Of TextBox)(f, "txtNumDoc").Text = documento
        ControlesPrueba.Ctl(Of ComboBox)(f, "cbConceptos").Text = "Material de oficina"
        ControlesPrueba.Ctl(Of TextBox)(f, "txtNeto").Text = "100"
        ControlesPrueba.Ctl(Of TextBox)(f, "txtTipoImpuesto").Text = "21"
        Assert.Equal(121.0, CDbl(ControlesPrueba.Ctl(Of TextBox)(f, "txtImporte").Text))
        ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "btnGuardarDetalle"))
        ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "cmdSiguiente"))
    End Sub

    <Fact>
    Public Sub AltaDeGastoPagadoGrabaCabeceraImpuestosYPago()
        Using bd As New BaseDatosPrueba()
            Dim f As frmAltaGastos = frmAltaGastos.Instance(Conexion(bd), Util(bd))
            Try
                f.Show()
                RellenarGasto(f, "F-1")
                Assert.True(ControlesPrueba.Ctl(Of Button)(f, "cmdGuardar").Visible)
                PulsarBotonPanel(ControlesPrueba.Ctl(Of Control)(f, "PanelFPago"), "Efectivo")
                ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "cmdNuevoGasto"))

                Assert.Equal(121.0, CDbl(bd.Valor("SELECT importe FROM GastosCab WHERE num_factura = 'F-1'")))
                Assert.Equal(0.0, CDbl(bd.Valor("SELECT deuda_actual FROM GastosCab")))
                Assert.Equal("Pagado", bd.Valor("SELECT estado FROM GastosCab"))
                Assert.Equal(7L, CLng(bd.Valor("SELECT codProveedor FROM GastosCab")))
                Assert.Equal(21.0, CDbl(bd.Valor("SELECT importe_de_impuesto FROM GastosDet")))
                Assert.Equal(121.0, CDbl(bd.Valor("SELECT Pagado FROM GastosPagos WHERE tipo = 'P'")))
                ' Guardar y nuevo deja el asistente en el primer paso.
                Assert.True(ControlesPrueba.Ctl(Of Panel)(f, "frTipoGasto").Visible)
                Assert.Equal("", ControlesPrueba.Ctl(Of TextBox)(f, "txtNumDoc").Text)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub GastoPendienteQuedaConTodaLaDeudaYSinPagos()
        Using bd As New BaseDatosPrueba()
            Dim f As frmAltaGastos = frmAltaGastos.Instance(Conexion(bd), Util(bd))
            Try
                f.Show()
                RellenarGasto(f, "F-2")
                ControlesPrueba.Ctl(Of RadioButton)(f, "optPendiente").Checked = True
                Assert.True(ControlesPrueba.Ctl(Of DateTimePicker)(f, "dtpFechaPago").Visible)
                ControlesPrueba.Ctl(Of DateTimePicker)(f, "dtpFechaPago").Value = New Date(2030, 1, 31)
                ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "cmdGuardar"))

                Assert.Equal(121.0, CDbl(bd.Valor("SELECT deuda_actual FROM GastosCab")))
                Assert.Equal("Pendiente", bd.Valor("SELECT estado FROM GastosCab"))
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM GastosPagos")))
                Assert.Equal("2030-01-31", CDate(bd.Valor("SELECT fecha_estimada_pago FROM GastosCab")).ToString("yyyy-MM-dd"))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    Private Shared Sub GastoGrabado(bd As BaseDatosPrueba, num As Integer, importe As Double, deuda As Double)
        bd.Ejecutar("INSERT INTO GastosCab (numGasto, num_factura, fecha, codProveedor, Concepto, codFPago, Neto, Impuesto, importe, deuda_actual, devuelto, estado, prevision, GastoLaboral) " &
                    "VALUES (" & num & ", 'G" & num & "', '2024-03-0" & num & "', 7, 'Luz', 1, " & importe & ", 0, " & importe & ", " & deuda & ", 0, '" &
                    If(deuda > 0, "Pendiente", "Pagado") & "', 0, 0)")
        If importe > deuda Then
            bd.Ejecutar("INSERT INTO GastosPagos (num_pago, numGasto, FechaEmision, codFPago, Pagado, tipo) VALUES (" & num & ", " & num & ", '2024-03-0" & num & "', 1, " & (importe - deuda) & ", 'P')")
        End If
    End Sub

    Private Shared Function Fila(grid As DataGridView, numGasto As Integer) As Integer
        For Each r As DataGridViewRow In grid.Rows
            If CInt(CType(r.DataBoundItem, DataRowView)("numGasto")) = numGasto Then Return r.Index
        Next
        Return -1
    End Function

    <Fact>
    Public Sub HistoricoPagaEnDosVecesHastaDejarElGastoPagadoYFiltraPorEstado()
        Using bd As New BaseDatosPrueba()
            Dim con As ConexionBD.ConexionBD = Conexion(bd)
            GastoGrabado(bd, 1, 80, 0)
            GastoGrabado(bd, 2, 100, 100)
            Dim f As New frmHistoricoGastos(con, Util(bd))
            Try
                f.Show()
                Assert.Equal(2, ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos").Rows.Count)
                Assert.Equal(100.0, CDbl(ControlesPrueba.Ctl(Of TextBox)(f, "txtTotalPendiente").Text))
                ControlesPrueba.Ctl(Of CheckBox)(f, "chkPagados").Checked = False
                Assert.Equal(1, ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos").Rows.Count)

                ControlesPrueba.PulsarCelda(ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos"), 1, Fila(ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos"), 2))
                ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "cmdPagarGasto"))
                Assert.Equal(100.0, CDbl(ControlesPrueba.Ctl(Of TextBox)(f, "txtPago").Text))
                ControlesPrueba.Ctl(Of TextBox)(f, "txtPago").Text = "60"
                ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "cmdGuardarPago"))
                Assert.Equal(40.0, CDbl(bd.Valor("SELECT deuda_actual FROM GastosCab WHERE numGasto = 2")))
                Assert.Equal("Pendiente", bd.Valor("SELECT estado FROM GastosCab WHERE numGasto = 2"))

                ControlesPrueba.PulsarCelda(ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos"), 1, Fila(ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos"), 2))
                ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "cmdPagarGasto"))
                ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "cmdGuardarPago"))
                Assert.Equal("Pagado", bd.Valor("SELECT estado FROM GastosCab WHERE numGasto = 2"))
                Assert.Equal(0, ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos").Rows.Count)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ModoPagarListaSoloGastosConDeuda()
        Using bd As New BaseDatosPrueba()
            Dim con As ConexionBD.ConexionBD = Conexion(bd)
            GastoGrabado(bd, 1, 80, 0)
            GastoGrabado(bd, 2, 100, 30)
            Dim f As New frmHistoricoGastos(con, Util(bd), True)
            Try
                f.Show()
                Assert.Equal(1, ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos").Rows.Count)
                Assert.Equal(0, Fila(ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos"), 2))
                ControlesPrueba.PulsarCelda(ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos"), 1, 0)
                Assert.True(ControlesPrueba.Ctl(Of Button)(f, "cmdPagoGasto").Visible)
                ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "cmdPagoGasto"))
                Assert.Equal(30.0, CDbl(ControlesPrueba.Ctl(Of TextBox)(f, "txtPago").Text))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EliminarUnPagoDevuelveLaDeudaYEliminarElGastoBorraSusLineas()
        Using bd As New BaseDatosPrueba()
            Dim con As ConexionBD.ConexionBD = Conexion(bd)
            GastoGrabado(bd, 1, 80, 0)
            bd.Ejecutar("INSERT INTO GastosDet (numGasto, indice, Neto) VALUES (1, 1, 80)")
            Dim f As New frmHistoricoGastos(con, Util(bd))
            Try
                f.Show()
                ControlesPrueba.PulsarCelda(ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos"), 1, 0)
                ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "cmdVerMovimientos"))
                Assert.Equal(1, ControlesPrueba.Ctl(Of DataGridView)(f, "gridPagos").Rows.Count)
                ControlesPrueba.PulsarCelda(ControlesPrueba.Ctl(Of DataGridView)(f, "gridPagos"), ControlesPrueba.Ctl(Of DataGridView)(f, "gridPagos").Columns("borrar").Index, 0)
                ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "Button4"))
                Assert.Equal(80.0, CDbl(bd.Valor("SELECT deuda_actual FROM GastosCab")))
                Assert.Equal("Pendiente", bd.Valor("SELECT estado FROM GastosCab"))

                ControlesPrueba.PulsarCelda(ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos"), 1, 0)
                ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "cmdEliminarGasto"))
                Assert.Equal("G1", ControlesPrueba.Ctl(Of TextBox)(f, "txtNumero").Text)
                ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "cmdEliminar"))
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM GastosCab")))
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM GastosDet")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DevolucionNoPasaDeLoPagadoYQuedaComoMovimiento()
        Using bd As New BaseDatosPrueba()
            Dim con As ConexionBD.ConexionBD = Conexion(bd)
            GastoGrabado(bd, 1, 100, 0)
            GastoGrabado(bd, 2, 50, 50)
            Dim f As New frmDevolucionGastos(con, Util(bd))
            Try
                f.Show()
                ' Sin nada pagado no hay nada que devolver.
                ControlesPrueba.PulsarCelda(ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos"), 1, Fila(ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos"), 2))
                Assert.False(ControlesPrueba.Ctl(Of Button)(f, "cmdDevolverGasto").Enabled)

                ControlesPrueba.PulsarCelda(ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos"), 1, Fila(ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos"), 1))
                ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "cmdDevolverGasto"))
                Assert.Equal(100.0, CDbl(ControlesPrueba.Ctl(Of Label)(f, "lblPendientePago").Text))
                ControlesPrueba.Ctl(Of TextBox)(f, "txtPago").Text = "40"
                ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "cmdGuardarPago"))
                Assert.Equal(40.0, CDbl(bd.Valor("SELECT devuelto FROM GastosCab WHERE numGasto = 1")))
                Assert.Equal(0.0, CDbl(bd.Valor("SELECT deuda_actual FROM GastosCab WHERE numGasto = 1")))

                ControlesPrueba.PulsarCelda(ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos"), 1, Fila(ControlesPrueba.Ctl(Of DataGridView)(f, "gridGastos"), 1))
                ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(f, "cmdDevolverGasto"))
                Assert.Equal(60.0, CDbl(ControlesPrueba.Ctl(Of Label)(f, "lblPendientePago").Text))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MenuDeGastosAbreElHistoricoEnModoPagar()
        Using bd As New BaseDatosPrueba()
            Dim con As ConexionBD.ConexionBD = Conexion(bd)
            GastoGrabado(bd, 1, 100, 100)
            Dim menu As Gastos.frmPrincipal = Gastos.frmPrincipal.Instance(con, Util(bd), Nothing)
            Try
                menu.Show()
                ControlesPrueba.Pulsar(ControlesPrueba.Ctl(Of Button)(menu, "cmdPagarGastos"))
                Dim h As frmHistoricoGastos = Application.OpenForms.OfType(Of frmHistoricoGastos)().Single()
                Assert.Equal("Seleccion de Gastos a pagar", ControlesPrueba.Ctl(Of Label)(h, "lblTitulo").Text)
                Assert.Equal(1, ControlesPrueba.Ctl(Of DataGridView)(h, "gridGastos").Rows.Count)
                h.Close()
            Finally
                menu.Close()
            End Try
        End Using
    End Sub

End Class
