''' <summary>021: the customer card (Clientes.frmClientes) and the customer search (Clientes.frmBuscarClientes).</summary>
Public Class ClientesPruebas

    ''' <summary>
    ''' Two customers with codes 3 and 8. A new customer therefore gets 9, and navigation moves
    ''' between 3 and 8 with no code in between.
    ''' </summary>
    Private Shared Sub DosClientes(bd As BaseDatosPrueba)
        bd.Ejecutar("INSERT INTO clientes (codigo_cli, nombre, telefono, email, cif, poblacion) VALUES (3, 'Ana Pérez', '600111222', 'ana@correo.es', '111A', 'Soria')")
        bd.Ejecutar("INSERT INTO clientes (codigo_cli, nombre, telefono, email, cif, poblacion) VALUES (8, 'Luis Gómez', '600333444', 'luis@correo.es', '222B', 'Teruel')")
    End Sub

    ''' <summary>
    ''' Code 0 opens an empty card for a new customer, and any other code loads that customer. Show
    ''' runs Load, which fills the fields.
    ''' </summary>
    Private Shared Function Ficha(bd As BaseDatosPrueba, codigo As Long) As Clientes.frmClientes
        Dim f = Clientes.frmClientes.Instance(Conexion(bd), Util(bd), Nothing, False, codigo, "")
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub BuscarClientePorNombreYElegirlo()
        Using bd As New BaseDatosPrueba()
            DosClientes(bd)
            Using f As New Clientes.frmBuscarClientes(Conexion(bd), Util(bd))
                f.Show()
                ' The lowercase "gómez" still finds 'Luis Gómez', so the name search ignores case
                ' here. Only one row must match.
                Ctl(Of TextBox)(f, "txtNombre").Text = "gómez"
                Ctl(Of Button)(f, "cmdBuscar").PerformClick()
                Dim grid = Ctl(Of DataGridView)(f, "gridClientes")
                Assert.Equal(1, grid.Rows.Count)
                ' Clicking the first cell picks the row, which sets codigoSeleccionado to 8 and
                ' the dialog result to OK.
                CierreDialogos.PulsarCelda(grid, 0, 0)
                Assert.Equal(8L, f.codigoSeleccionado)
                Assert.Equal(DialogResult.OK, f.DialogResult)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub NuevoClienteSeGuardaConElCodigoSiguiente()
        Using bd As New BaseDatosPrueba()
            DosClientes(bd)
            Dim f = Ficha(bd, 0)
            Try
                Assert.Equal("", Ctl(Of TextBox)(f, "txtNombre").Text)
                Ctl(Of TextBox)(f, "txtNombre").Text = "Marta Ruiz"
                Ctl(Of TextBox)(f, "txtEmail").Text = "marta@correo.es"
                Ctl(Of TextBox)(f, "txtDescuento").Text = "5"
                Ctl(Of CheckBox)(f, "chkVip").Checked = True
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                ' Nine is the highest stored code, 8, plus one.
                Assert.Equal(9L, f.codigo)
                Assert.Equal(DialogResult.OK, f.DialogResult)
            Finally
                f.Close()
            End Try
            Assert.Equal("Marta Ruiz", bd.Valor("SELECT nombre FROM clientes WHERE codigo_cli = 9"))
            Assert.Equal("marta@correo.es", bd.Valor("SELECT email FROM clientes WHERE codigo_cli = 9"))
            Assert.Equal(5.0, CDbl(bd.Valor("SELECT descuento FROM clientes WHERE codigo_cli = 9")))
            ' Only a non-zero vip is required, since a true flag can be stored as -1 or 1.
            Assert.NotEqual(0L, CLng(bd.Valor("SELECT vip FROM clientes WHERE codigo_cli = 9")))
        End Using
    End Sub

    <Fact>
    Public Sub FichaMuestraCambiaYRecorreLosClientes()
        Using bd As New BaseDatosPrueba()
            DosClientes(bd)
            Dim f = Ficha(bd, 3)
            Try
                Assert.Equal("Ana Pérez", Ctl(Of TextBox)(f, "txtNombre").Text)
                Assert.Equal("Soria", Ctl(Of TextBox)(f, "txtPobFact").Text)
                Ctl(Of TextBox)(f, "txtTelefono").Text = "699000000"
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal("699000000", bd.Valor("SELECT telefono FROM clientes WHERE codigo_cli = 3"))
                Assert.Equal(2L, CLng(bd.Valor("SELECT COUNT(*) FROM clientes")))

                ' Two presses from customer 3 end on customer 8. A third press stays on 8 because
                ' no higher code exists.
                Ctl(Of Button)(f, "Button1").PerformClick() ' next
                Ctl(Of Button)(f, "Button1").PerformClick() ' next
                Assert.Equal(8L, f.codigo)
                Assert.Equal("Luis Gómez", Ctl(Of TextBox)(f, "txtNombre").Text)
                Ctl(Of Button)(f, "Button1").PerformClick() ' no further customer: stays
                Assert.Equal(8L, f.codigo)
                Ctl(Of Button)(f, "Button2").PerformClick() ' previous
                Assert.Equal(3L, f.codigo)

                ' An edit that is cancelled puts back what is stored.
                Ctl(Of TextBox)(f, "txtNombre").Text = "Otra"
                ' Cancel reloads the stored customer, discarding the edited name.
                Ctl(Of Button)(f, "cmdCancelar").PerformClick()
                Assert.Equal("Ana Pérez", Ctl(Of TextBox)(f, "txtNombre").Text)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RespuestasAbreLaBaseDeConocimiento()
        Using bd As New BaseDatosPrueba()
            DosClientes(bd)
            Dim f = Ficha(bd, 3)
            Try
                Ctl(Of Button)(f, "btnRespuestas").PerformClick()
                ' Single requires exactly one knowledge-base window open, shown non-modal by the
                ' button.
                Dim conocimiento = Application.OpenForms.OfType(Of GestionConocimiento.frmPrincipal)().Single()
                Assert.True(conocimiento.Visible)
                conocimiento.Close()
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LicenciaDesdeLaFichaLaRechazaElServicioDeLicencias()
        Using bd As New BaseDatosPrueba()
            DosClientes(bd)
            Dim vistos As New List(Of String)
            EnHiloAparte(
                Sub()
                    Dim f = Ficha(bd, 3)
                    ' A local licence service is started at the path the Clientes module uses, and
                    ' is closed in Finally with the card.
                    Dim host As ServiceModel.ServiceHost = ServicioLicencias.Servicio.Iniciar(Clientes.RutaServiciosAzure)
                    Try
                        CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdRegistroNew"))
                        Dim registro = Ctl(Of Control)(f, "regAz")
                        Dim numero = Ctl(Of Label)(registro, "lblNumRegistro")
                        ' The service makes no number for the licence type chosen.
                        CierreDialogos.Pulsar(Ctl(Of Button)(registro, "cmdAnual"))
                        ' The annual licence type gets no number from the service, so the label
                        ' stays empty.
                        Assert.Equal("", numero.Text)
                        ' Nor does it take a number in: nothing is sent to the customer.
                        numero.Text = "NUM-1"
                        Using dialogos As New CierreDialogos()
                            CierreDialogos.Pulsar(Ctl(Of Button)(registro, "Button1"))
                            ' Messages are copied out while still inside the body and checked only
                            ' after EnHiloAparte returns.
                            vistos.AddRange(dialogos.Vistos)
                        End Using
                    Finally
                        host.Close()
                        f.Close()
                    End Try
                End Sub)
            Assert.Contains(vistos, Function(v) v.Contains("No se ha generado el registro del programa"))
        End Using
    End Sub

    ' A customer saved on the card is deleted from it (Eliminar, then Sí) with its phones, and recorded as
    ' an incident; the card then shows the customer before it.
    <Fact>
    Public Sub EliminarElClienteGuardadoLoBorraYMuestraElAnterior()
        Using bd As New BaseDatosPrueba()
            DosClientes(bd)
            ' Employee 2's permissions are given, and code 0 opens a new card. Saving it creates
            ' customer 9.
            Dim f = Clientes.frmClientes.Instance(Conexion(bd), Util(bd), New PermisosEmpleado.PermisosEmpleado(2, "Ana"), False, 0, "")
            f.Show()
            Try
                Ctl(Of TextBox)(f, "txtNombre").Text = "Marta Ruiz"
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                ' A phone row for code 9, the code the new customer received, shows that deleting
                ' the customer removes its phones too.
                bd.Ejecutar("INSERT INTO Tlf_Clientes (Cliente) VALUES (9)")
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdEliminar"))
                ' cmdEliminarProducto is the confirming Sí button of the delete.
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdEliminarProducto"))
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM clientes WHERE codigo_cli = 9")))
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM Tlf_Clientes")))
                Assert.Equal("Eliminar", bd.Valor("SELECT COD_INCIDENCIA FROM INCIDENCIAS"))
                ' The card then shows customer 8, the one before the deleted 9.
                Assert.Equal(8L, f.codigo)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    ' The card's installations button lists the customer's installations, newest first.
    <Fact>
    Public Sub LasInstalacionesDelClienteSeListanDeLaMasReciente()
        Using bd As New BaseDatosPrueba()
            DosClientes(bd)
            ' Installations 1 and 4 belong to customer 3 and installation 2 to customer 8. The
            ' expected {4, 1} therefore holds only customer 3's installations, highest Cod first.
            For Each fila In {"1, 3", "4, 3", "2, 8"}
                bd.Ejecutar("INSERT INTO RegInstalaciones (Cod, codCliente) VALUES (" & fila & ")")
            Next
            Dim f = Ficha(bd, 3)
            Try
                Ctl(Of Button)(f, "cmdActualizarRegistrosNuevo").PerformClick()
                Dim grid = Ctl(Of DataGridView)(f, "gridAzureNuevo")
                Assert.True(grid.Visible)
                ' The grid's new-row placeholder is skipped, so only stored installations are
                ' compared.
                Assert.Equal({4, 1}, grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("Cod").Value)).ToArray())
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
