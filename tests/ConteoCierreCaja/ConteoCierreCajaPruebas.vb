Imports System.IO
Imports ConteoCierreCaja
Imports FacturacionElectronicaPV
Imports Mono.Data.Sqlite

''' <summary>030: el ticket del corte de caja detallado, la caja inicial y el disco y procesador del archivo maestro.</summary>
Public Class ConteoCierreCajaPruebas

    <Fact>
    Public Sub TicketDelCorteDeCajaSumaMovimientosSaldoPagosYRetirado()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ' Closing number 3 stored in this table is the value that every later row in this test
            ' repeats in its numcierre column.
            bd.Ejecutar("CREATE TABLE numcierre_D1P1 (numcierre INTEGER)")
            bd.Ejecutar("INSERT INTO numcierre_D1P1 (numcierre) VALUES (3)")
            bd.Ejecutar("INSERT INTO indicescierrecaja (D, C) VALUES ('Tienda Centro', 'Calle Mayor 1')")
            bd.Ejecutar("INSERT INTO tipocierre (numcierre, tipocierre, numfac, fuente, impresora) VALUES (3, 'Diario', 40, '', '')")
            ' Count record 7 is the one the ticket call below asks for, and its retirado of 200 is
            ' subtracted from the cash total.
            bd.Ejecutar("INSERT INTO cierrecaja (num_cierre, tiempocuadre, diferencia, encargado, retirado) VALUES (7, '20:00', 0, 'Luis', 200)")
            bd.Ejecutar("INSERT INTO aportes (num_cierre, numcierre, importe, anulado) VALUES (7, 3, 100, 0)")
            bd.Ejecutar("INSERT INTO retiradas (num_cierre, numcierre, importe, tipo) VALUES (7, 3, 20, 'A')")
            bd.Ejecutar("INSERT INTO recogidas (num_cierre, numcierre, importe, tipo, D) VALUES (7, 3, 300, 'R', 'Efectivo')")
            ' Both the balance and the payment are dated today, so they fall inside the
            ' Today-to-Today range passed to the ticket call.
            bd.Ejecutar("INSERT INTO saldocaja (fecha, numcierre, num_cierre, saldo) VALUES ('" & Date.Today.ToString("yyyy-MM-dd") & "', 3, 6, 100)")
            bd.Ejecutar("INSERT INTO pagos (fecha, numcierre, importe) VALUES ('" & Date.Today.ToString("yyyy-MM-dd") & "', 3, 50)")
            Dim ticket As String = Nothing
            ' The handler is registered before the ticket is built. It reads the first TextBox of
            ' the ticket window and closes that window, so the listing call can return with the
            ' text captured.
            dialogos.Al(Of frmTicketPantalla)(Sub(t)
                                                  ticket = t.Controls.OfType(Of TextBox).First().Text
                                                  t.Close()
                                              End Sub)
            Dim listado As New Listado(Conexion(bd), Util(bd), Point.Empty, Size.Empty, Nothing, Nothing, "TPV")
            ' The last argument, 7, selects the cash-count record seeded above.
            listado.CrearListadoCajaDiariaGeneralFormatoTicket(Date.Today, Date.Today, True, "", 7)
            Assert.Contains("Tienda Centro", ticket)
            Assert.Contains("Encargado » Luis", ticket)
            ' 100 aportado - 20 retirado + 300 recogido, más 100 de saldo, menos 50 de pagos y 200 retirados.
            Assert.Matches(" Total en caja +230" & Text.RegularExpressions.Regex.Escape(Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator) & "00", ticket)
            ' Recogidas are listed under their D value; here that is the single collection of 300
            ' in cash.
            Assert.Matches(" Efectivo +300", ticket)
        End Using
    End Sub

    <Fact>
    Public Sub CajaInicialSoloAceptaUnImporte()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim f As New frmCajaInicial(Conexion(bd), Util(bd), 2)
            f.Show()
            Try
                Dim caja As TextBox = Ctl(Of TextBox)(f, "txtCajaInicial")
                ' The box is still empty at this point, so Accept must show exactly one dialog and
                ' leave the form visible.
                Ctl(Of Button)(f, "cmd_Aceptar").PerformClick()
                Assert.Single(dialogos.Vistos)
                Assert.True(f.Visible)
                Dim tecla As New KeyPressEventArgs("x"c)
                ' The KeyPress handler is raised directly. Checking that the character changed
                ' shows that the letter is refused, without depending on what replaces it.
                Lanzar(caja, "KeyPress", tecla)
                Assert.NotEqual("x"c, tecla.KeyChar)
                ' Setting Text directly bypasses the KeyPress filter, so the amount reaches Accept
                ' as typed.
                caja.Text = "75"
                Ctl(Of Button)(f, "cmd_Aceptar").PerformClick()
                Assert.Equal(DialogResult.OK, f.DialogResult)
                Assert.Equal(75.0, f.campoSalida)
            Finally
                ' Closing in Finally keeps a failed assert from leaving the form open for later
                ' tests.
                f.Close()
            End Try
        End Using
    End Sub

    ''' <summary>El archivo maestro (de Visual FoxPro) lo abre el sustituto de OleDb como abre el de Access.</summary>
    <Fact>
    Public Sub DiscoYProcesadorSeLeenDelArchivoMaestro()
        ' The master file is created under StartupPath\refs\datos, the place where
        ' ObtenerDisco_Procesador looks for it.
        Dim carpeta As String = Path.Combine(Application.StartupPath, "refs")
        Dim archivo As String = Path.Combine(carpeta, "datos", "A1refcont.dbc")
        Directory.CreateDirectory(Path.GetDirectoryName(archivo))
        Try
            ' CreateFile makes an empty SQLite database, and the single row of busqueda is then
            ' written into it.
            SqliteConnection.CreateFile(archivo)
            Using maestro As New SqliteConnection("Data Source=" & archivo)
                maestro.Open()
                Using cmd As New SqliteCommand("CREATE TABLE busqueda (disco TEXT, procesador TEXT); INSERT INTO busqueda VALUES ('D7', 'P9')", maestro)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Using bd As New BaseDatosPrueba()
                bd.Ejecutar("CREATE TABLE numcierre_D1P1 (numcierre INTEGER)")
                Dim listado As New Listado(Conexion(bd), Util(bd), Point.Empty, Size.Empty, Nothing, Nothing, "TPV")
                Dim disco As String = "", procesador As String = ""
                ' Both values come back through the ByRef arguments, which start empty.
                listado.ObtenerDisco_Procesador(disco, procesador)
                Assert.Equal("D7", disco)
                Assert.Equal("P9", procesador)
            End Using
        Finally
            ' Pooled connections can keep the file open, so they are released before the folder is
            ' deleted.
            SqliteConnection.ClearAllPools()
            Directory.Delete(carpeta, True)
        End Try
    End Sub

End Class
