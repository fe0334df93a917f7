''' <summary>Agencias de transporte: alta, cambio, búsqueda, borrado y documentos, por su ficha, sobre la base de prueba.</summary>
Public Class AgenciaTransportesPruebas

    ''' <summary>
    ''' The window comes from Instance on the test database and is shown, so its controls are loaded
    ''' before the test uses them.
    ''' </summary>
    Private Shared Function Abrir(bd As BaseDatosPrueba) As AgenciaTransportes.frmPrincipal
        Dim f As AgenciaTransportes.frmPrincipal = AgenciaTransportes.frmPrincipal.Instance(Conexion(bd), Util(bd), Nothing, False)
        f.Show()
        Return f
    End Function

    Private Shared Sub Agencia(bd As BaseDatosPrueba, codigo As Integer, nombre As String)
        ' Each seeded agency gets codigo_prov = codigo, CIF "B" & codigo and phone "90" & codigo;
        ' for example, code 4 gives B4 and 904.
        bd.Ejecutar("INSERT INTO AgenciasTransportes (codigo_prov, idcliente, tienda, nombre, cif, telefono) VALUES (" & codigo & ", 0, 0, '" & nombre & "', 'B" & codigo & "', '90" & codigo & "')")
    End Sub

    <Fact>
    Public Sub AltaYCambioDeUnaAgencia()
        Using bd As New BaseDatosPrueba()
            ' With code 4 already used, the new agency is expected to get code 5.
            Agencia(bd, 4, "Portes Norte")
            Dim f = Abrir(bd)
            Try
                ' New opens the OK/Cancel panel, and saving hides it again and adds the row to the
                ' list, which then shows two rows.
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "NuevoButton"))
                Assert.True(Ctl(Of Panel)(f, "FrOkCancel").Visible)
                Ctl(Of TextBox)(f, "txtNombre").Text = "Envíos Rápidos"
                Ctl(Of TextBox)(f, "Cif").Text = "B123"
                Ctl(Of TextBox)(f, "txtTelefono").Text = "911"
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "GuardarButton"))
                Assert.Equal(5L, CLng(bd.Valor("SELECT codigo_prov FROM AgenciasTransportes WHERE nombre = 'Envíos Rápidos'")))
                Assert.Equal(2, Ctl(Of DataGridView)(f, "AgenciaTransportesGrid").Rows.Count)
                Assert.False(Ctl(Of Panel)(f, "FrOkCancel").Visible)

                ' La ficha sigue en la agencia guardada: un cambio la actualiza, sin otra fila.
                Assert.Equal("B123", Ctl(Of TextBox)(f, "Cif").Text)
                ' Changing only the phone reopens the OK/Cancel panel, and the next save updates
                ' agency 5 in place, so the count stays at two.
                Ctl(Of TextBox)(f, "txtTelefono").Text = "912"
                Assert.True(Ctl(Of Panel)(f, "FrOkCancel").Visible)
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "GuardarButton"))
                Assert.Equal("912", bd.Valor("SELECT telefono FROM AgenciasTransportes WHERE codigo_prov = 5"))
                Assert.Equal(2L, CLng(bd.Valor("SELECT COUNT(*) FROM AgenciasTransportes")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SinNombreOCifNoSeGuarda()
        ' The CierreDialogos instance records every dialog shown during the test in Vistos.
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim f = Abrir(bd)
            Try
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "NuevoButton"))
                Ctl(Of TextBox)(f, "txtNombre").Text = "Sin CIF"
                ' This first save lacks the CIF and the second lacks the name; each is refused
                ' with its own dialog, so two dialogs are seen and no row is written.
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "GuardarButton"))
                Ctl(Of TextBox)(f, "txtNombre").Text = ""
                Ctl(Of TextBox)(f, "Cif").Text = "B1"
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "GuardarButton"))
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM AgenciasTransportes")))
                Assert.Equal(2, dialogos.Vistos.Count)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BuscarElegirYEliminarConSusDocumentos()
        Using bd As New BaseDatosPrueba()
            Agencia(bd, 1, "Alfa Transportes")
            Agencia(bd, 2, "Beta Logística")
            ' The document's path points to a file that does not exist; deleting the agency still
            ' removes the document row.
            bd.Ejecutar("INSERT INTO DocumentosAgencias (codigo_prov, NomDocumento, fecha, hora, ruta) VALUES (2, 'tarifas.pdf', '2024-05-01', '10:00', '/tmp/no_existe/tarifas.pdf')")
            Dim f = Abrir(bd)
            Try
                Dim lista As DataGridView = Ctl(Of DataGridView)(f, "AgenciaTransportesGrid")
                ' The search is case-insensitive: "beta" matches "Beta Logística" and narrows the
                ' list to one row.
                Ctl(Of TextBox)(f, "BuscaNombre").Text = "beta"
                Assert.Equal(1, lista.Rows.Count)
                ' Choosing the row fills the card and lists that agency's single document.
                CierreDialogos.PulsarCelda(lista, 0, 1)
                Assert.Equal("Beta Logística", Ctl(Of TextBox)(f, "txtNombre").Text)
                Assert.Equal(1, Ctl(Of DataGridView)(f, "grid").Rows.Count)

                ' Eliminar only shows the FrEliminar confirmation panel; EliminarProveedorButton
                ' then deletes agency 2 together with its documents.
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "EliminarButton"))
                Assert.True(Ctl(Of Panel)(f, "FrEliminar").Visible)
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "EliminarProveedorButton"))
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM AgenciasTransportes WHERE codigo_prov = 2")))
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM DocumentosAgencias")))
                ' Clearing the search lists every remaining agency again, which is only agency 1.
                Ctl(Of TextBox)(f, "BuscaNombre").Text = ""
                Assert.Equal(1, lista.Rows.Count)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub QuitarUnDocumentoDesdeSuFila()
        Using bd As New BaseDatosPrueba()
            Agencia(bd, 1, "Alfa Transportes")
            bd.Ejecutar("INSERT INTO DocumentosAgencias (codigo_prov, NomDocumento, fecha, hora, ruta) VALUES (1, 'a.pdf', '2024-05-01', '10:00', '/tmp/a.pdf')")
            bd.Ejecutar("INSERT INTO DocumentosAgencias (codigo_prov, NomDocumento, fecha, hora, ruta) VALUES (1, 'b.pdf', '2024-05-02', '11:00', '/tmp/b.pdf')")
            Dim f = Abrir(bd)
            Try
                ' With a single agency, its two documents are already listed when the window
                ' opens, before any row is chosen.
                Dim docs As DataGridView = Ctl(Of DataGridView)(f, "grid")
                Assert.Equal(2, docs.Rows.Count)
                ' Row 1 is b.pdf, the second document inserted; clicking its EliminarDoc cell
                ' removes only that row, and a.pdf stays.
                CierreDialogos.PulsarCelda(docs, 1, docs.Columns("EliminarDoc").Index)
                Assert.Equal("a.pdf", bd.Valor("SELECT NomDocumento FROM DocumentosAgencias"))
                Assert.Equal(1, docs.Rows.Count)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ElCorreoSeEscribeALaDireccionDeLaFicha()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Agencia(bd, 1, "Alfa Transportes")
            Agencia(bd, 2, "Beta Logística")
            bd.Ejecutar("UPDATE AgenciasTransportes SET emailcontacto = 'beta@correo.example' WHERE codigo_prov = 2")
            Dim f = Abrir(bd)
            Try
                ' The first click comes before the test has chosen any row: it shows one dialog
                ' and leaves the mail panel hidden.
                CierreDialogos.Pulsar(Ctl(Of PictureBox)(f, "picEnviarCorreo1"))
                Assert.False(Ctl(Of Panel)(f, "frEnviarEmail").Visible)
                Assert.Single(dialogos.Vistos)
                ' Choosing row 1, the agency given an email address, makes the next click open the
                ' panel with that address filled in.
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "AgenciaTransportesGrid"), 1, 1)
                CierreDialogos.Pulsar(Ctl(Of PictureBox)(f, "picEnviarCorreo1"))
                Assert.True(Ctl(Of Panel)(f, "frEnviarEmail").Visible)
                Assert.Equal("beta@correo.example", Ctl(Of TextBox)(f, "txtDirEnvio").Text)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

End Class
