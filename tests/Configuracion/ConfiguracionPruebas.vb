Imports System.IO
Imports System.IO.Compression

''' <summary>The settings screen (039) as the main menu opens it, and the settings it opens.</summary>
Public Class ConfiguracionPruebas

    ''' <summary>
    ''' Each test opens the screen the same way, over the test database, with the temp folder given
    ''' to Utilidades1, so a second Abrir reads back what the first one saved.
    ''' </summary>
    Private Shared Function Abrir(bd As BaseDatosPrueba) As Configuracion.frmPrincipal
        Dim ut As New Utilidades.Utilidades1(bd.Conexion, "DISCO", "PROC", "TPV", Path.GetTempPath())
        Dim form = Configuracion.frmPrincipal.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), ut, New PermisosEmpleado.PermisosEmpleado(1, "Ana"))
        form.Show()
        Return form
    End Function

    ''' <summary>Closes the screen (on the 16th it first offers the update search, answered here).</summary>
    Private Shared Sub Cerrar(form As Form)
        ' Every dialog raised while closing is answered True; the handler lives only for this
        ' Close, so a test's own handler is already gone by then.
        Using New CierreDialogos(Function(d) True)
            form.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Saves through the screen, closes it, and opens it again through Abrir; the second half
    ''' passes only if the values were written and read back.
    ''' </summary>
    <Fact>
    Public Sub LaConfiguracionGuardadaSeLeeAlVolver()
        Using bd As New BaseDatosPrueba()
            Dim form = Abrir(bd)
            ' After reopening, cmdPidePWActivo must be visible, so this press is itself part of
            ' what is saved.
            Pulsar(form, "cmdPidePW")
            Escribir(form, "txtNumFactura", "FA0001")
            Escribir(form, "txt_piefactura", "Gracias por su compra")
            Ctl(Of RadioButton)(form, "optNum_Anyo").Checked = True
            Pulsar(form, "cmdGuardar")
            Cerrar(form)
            ' The footer is read straight from detalleconfig before reopening, so the write is
            ' checked apart from the screen's reading of it.
            Assert.Equal("Gracias por su compra", bd.Valor("SELECT nombre_pie FROM detalleconfig"))

            form = Abrir(bd)
            Try
                Assert.Equal("FA0001", Ctl(Of TextBox)(form, "txtNumFactura").Text)
                Assert.True(Ctl(Of RadioButton)(form, "optNum_Anyo").Checked)
                Assert.True(Ctl(Of Button)(form, "cmdPidePWActivo").Visible)
            Finally
                Cerrar(form)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LaCopiaDeSeguridadGuardaLaBaseEnUnZip()
        ' A new Guid in the name keeps this run's zip apart from any other file in the temp
        ' folder.
        Dim zip As String = Path.Combine(Path.GetTempPath(), "copia_" & Guid.NewGuid().ToString("N") & ".zip")
        ' Mono's save dialog opens on the desktop folder, and refuses to work when there is none.
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        Using bd As New BaseDatosPrueba()
            Dim form = Abrir(bd)
            Try
                ' The backup window gets Button1 pressed. The save dialog is recognised by its
                ' editable name box, which receives the zip path before its accept button is
                ' pressed. Both return False, having pressed a button themselves; any other dialog
                ' is answered True.
                Using New CierreDialogos(Function(d)
                                    If TypeOf d Is Configuracion.frmCopiaSeguridad Then
                                        Pulsar(d, "Button1")
                                        Return False
                                    End If
                                    ' The exact type test leaves out classes derived from
                                    ' ComboBox, so only a plain ComboBox with an editable
                                    ' drop-down is taken as the file-name box.
                                    Dim nombre = Descendientes(d).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                                    If nombre IsNot Nothing Then
                                        nombre.Text = zip
                                        d.AcceptButton.PerformClick()
                                        Return False
                                    End If
                                    Return True
                                End Function)
                    Pulsar(form, "cmdCopiaSeguridad")
                End Using
            Finally
                Cerrar(form)
            End Try
            ' Read after the screen is closed: the zip must hold one entry, named as the test
            ' database file.
            Using copia As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(zip)
                Assert.Equal(Path.GetFileName(bd.Ruta), copia.Entries.Single().FileName)
            End Using
        End Using
        File.Delete(zip)
    End Sub

    ''' <summary>
    ''' A two-column sheet is written first. The import window gets its path and imports. The next
    ''' dialog has its source list read and its first column assigned to the name button.
    ''' </summary>
    <Fact>
    Public Sub LaImportacionLeeLasColumnasDeLaHojaYLasAsigna()
        Dim hoja As String = Path.Combine(Path.GetTempPath(), "productos_" & Guid.NewGuid().ToString("N") & ".xlsx")
        ' Gives header cells A1 Nombre and B1 PVP, and the row Tornillo and 1.5 in A2 and B2.
        HojaDeCalculo(hoja, {"Nombre", "PVP"}, {"Tornillo", "1.5"})
        Dim columnas As New List(Of String)
        Dim asignada As String = Nothing
        Using bd As New BaseDatosPrueba()
            Dim form = Abrir(bd)
            Try
                Using New CierreDialogos(Function(d)
                                    If TypeOf d Is Configuracion.frmImporta_Datos Then
                                        Escribir(d, "txtFichero", hoja)
                                        Pulsar(d, "cmdImportar")
                                        Return True
                                    End If
                                    Dim origen = Ctl(Of ListBox)(d, "lbOrigen")
                                    columnas.AddRange(origen.Items.Cast(Of String)())
                                    ' The focused button is the target: selecting index 0 in
                                    ' lbOrigen with cmdProd_Nombre focused is expected to put the
                                    ' column name in that button's Tag.
                                    Ctl(Of Button)(d, "cmdProd_Nombre").Focus()
                                    origen.SelectedIndex = 0
                                    asignada = CStr(Ctl(Of Button)(d, "cmdProd_Nombre").Tag)
                                    Return True
                                End Function)
                    Pulsar(form, "cmdImportaDatos")
                End Using
            Finally
                Cerrar(form)
            End Try
        End Using
        File.Delete(hoja)
        ' These values were captured inside the handler and are asserted only once the screen and
        ' the sheet are gone.
        Assert.Equal({"Nombre", "PVP"}, columnas)
        Assert.Equal("Nombre", asignada)
    End Sub

    <Fact>
    Public Sub QuitarUnCampoAsignadoDevuelveSuColumnaALaLista()
        Dim hoja As String = Path.Combine(Path.GetTempPath(), "productos_" & Guid.NewGuid().ToString("N") & ".xlsx")
        HojaDeCalculo(hoja, {"Nombre", "PVP"}, {"Tornillo", "1.5"})
        Dim columnas As New List(Of String)
        Dim fallo As Exception = Nothing
        Dim rotulo As String = Nothing, antes As String = Nothing
        Using bd As New BaseDatosPrueba()
            Dim form = Abrir(bd)
            Try
                Using New CierreDialogos(Function(d)
                                    If TypeOf d Is Configuracion.frmImporta_Datos Then
                                        Escribir(d, "txtFichero", hoja)
                                        Pulsar(d, "cmdImportar")
                                        Return True
                                    End If
                                    ' The caption before mapping is kept, so the test can check
                                    ' that unmapping brings it back.
                                    antes = Ctl(Of Button)(d, "cmdProd_Nombre").Text
                                    Ctl(Of Button)(d, "cmdProd_Nombre").Focus()
                                    Ctl(Of ListBox)(d, "lbOrigen").SelectedIndex = 0
                                    ' Clicked twice: the first click unmaps it, the second finds nothing to unmap.
                                    fallo = Record.Exception(Sub()
                                                                 Pulsar(d, "cmdProd_Nombre")
                                                                 Pulsar(d, "cmdProd_Nombre")
                                                             End Sub)
                                    rotulo = Ctl(Of Button)(d, "cmdProd_Nombre").Text
                                    columnas.AddRange(Ctl(Of ListBox)(d, "lbOrigen").Items.Cast(Of String)())
                                    Return True
                                End Function)
                    Pulsar(form, "cmdImportaDatos")
                End Using
            Finally
                Cerrar(form)
            End Try
        End Using
        File.Delete(hoja)
        Assert.Null(fallo)
        Assert.Equal(antes, rotulo)
        ' Unmapping puts Nombre back in the list, but not at a fixed place, so both lists are
        ' compared sorted.
        Assert.Equal({"Nombre", "PVP"}, columnas.OrderBy(Function(c) c))
    End Sub

    <Fact>
    Public Sub CancelarElAvisoDeDatosExistentesNoPideBorrarlos()
        Using aviso As New Configuracion.frmAvisoInfoDestino("Clientes", "6000")
            Dim respuesta As DialogResult
            Using New CierreDialogos(Function(d)
                                ' Delete is chosen and the window is then left with cmdSalir, not
                                ' accepted.
                                Ctl(Of RadioButton)(d, "optEliminar").Checked = True
                                Pulsar(d, "cmdSalir")
                                Return True
                            End Function)
                respuesta = aviso.ShowDialog()
            End Using
            ' Cancel despite the delete option being ticked: leaving through cmdSalir doesn't pass
            ' the choice on.
            Assert.Equal(DialogResult.Cancel, respuesta)
        End Using
    End Sub

    <Fact>
    Public Sub LosDatosDeLaEmpresaSeGuardan()
        Using bd As New BaseDatosPrueba()
            Dim form = Abrir(bd)
            Try
                ' The company data window gets a name and a tax id and is saved; any further
                ' dialog is answered True.
                Using New CierreDialogos(Function(d)
                                    Escribir(d, "txtNombre", "Tienda Sol")
                                    Escribir(d, "txtCIF", "B12345678")
                                    Pulsar(d, "cmdGuardar")
                                    Return True
                                End Function)
                    Pulsar(form, "cmd_configuraciongeneral")
                End Using
            Finally
                Cerrar(form)
            End Try
            ' Looking the row up by NombreBD shows that the typed name is stored in that column.
            Assert.Equal("B12345678", bd.Valor("SELECT CIF FROM configuracion WHERE NombreBD = 'Tienda Sol'"))
            ' A single configuracion row: saving wrote one row, not two.
            Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM configuracion")))
        End Using
    End Sub

    <Fact>
    Public Sub ElContratoAbreMaquetadoConElTextoPorDefectoYGuardaElEscrito()
        Using bd As New BaseDatosPrueba()
            ' The NOMBRE and SI values seeded here are expected inside the contract's default
            ' text.
            bd.Ejecutar("INSERT INTO CLIENTE_CONTRATO (IMPRIMIR_CONTRATO, NOMBRE, SI) VALUES (0, 'Tienda Sol', 'calle Mayor 1')")
            Dim form = Abrir(bd)
            Dim porDefecto As String = Nothing
            Dim fuera As New List(Of String)
            Try
                Using New CierreDialogos(Function(d)
                                    For Each nombre In {"txtContrato", "lblPiecontrato", "chImprimir", "lblInfo", "cmd_Salir"}
                                        ' Each control must lie inside the window's bounds; every
                                        ' name that doesn't is collected and reported together at
                                        ' the end.
                                        If Not DentroDeLaVentana(Ctl(Of Control)(d, nombre)) Then fuera.Add(nombre)
                                    Next
                                    ' The default text is captured before it is overwritten.
                                    porDefecto = Ctl(Of TextBox)(d, "txtContrato").Text
                                    Escribir(d, "txtContrato", "Contrato de la tienda")
                                    ' cmdAceptar is checked after typing, separately from the
                                    ' others, just before it is pressed.
                                    If Not DentroDeLaVentana(Ctl(Of Control)(d, "cmdAceptar")) Then fuera.Add("cmdAceptar")
                                    Pulsar(d, "cmdAceptar")
                                    Return True
                                End Function)
                    Pulsar(form, "cmdContratro")
                End Using
            Finally
                Cerrar(form)
            End Try
            Assert.Empty(fuera)
            Assert.Contains("Tienda Sol", porDefecto)
            Assert.Contains("calle Mayor 1", porDefecto)
            ' The typed text must land in mcontrato of the seeded CLIENTE_CONTRATO row.
            Assert.Equal("Contrato de la tienda", bd.Valor("SELECT mcontrato FROM CLIENTE_CONTRATO"))
        End Using
    End Sub

    <Fact>
    Public Sub QuitarLosDatosDePruebaVaciaSusTablas()
        Using bd As New BaseDatosPrueba()
            ' One default row in each table the job should empty.
            For Each tabla In {"Tareas", "Presupuestos", "LineasAlbaran", "Averias", "LineasFacturas"}
                bd.Ejecutar("INSERT INTO " & tabla & " DEFAULT VALUES")
            Next
            bd.Ejecutar("INSERT INTO TipoAveria (Predeterminado) VALUES (0)")
            ' Two TipoAveria rows that differ only in Predeterminado (0 and -1).
            bd.Ejecutar("INSERT INTO TipoAveria (Predeterminado) VALUES (-1)")
            Dim ut As New Utilidades.Utilidades1(bd.Conexion, "DISCO", "PROC", "TPV", Path.GetTempPath())
            Using f As New Configuracion.FrmInfoDatosPrueba(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), ut)
                f.Show()
                Dim avisos As New List(Of String)
                ' The rows it writes in Registros at the end name no column ("Datos cliente" ...): the job stops there.
                Dim fallo As Exception = Nothing
                Using dialogos As New CierreDialogos()
                    fallo = Record.Exception(Sub() Pulsar(f, "cmdEliminarDatosPrueba"))
                    avisos = dialogos.Vistos
                End Using
                ' The job is expected to stop with this exception once it reaches the Registros
                ' rows.
                Assert.IsType(Of NullReferenceException)(fallo)
                ' Each table it empties is in the schema: no error box.
                Assert.Empty(avisos)
                For Each tabla In {"Tareas", "Presupuestos", "LineasAlbaran", "Averias", "LineasFacturas", "Registros"}
                    ' Registros counts as empty as well.
                    Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM " & tabla)))
                Next
                ' One of the two TipoAveria rows is left; only the count is checked.
                Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM TipoAveria")))
            End Using
        End Using
    End Sub

    ''' <summary>A one-sheet workbook (Hoja1) of header and row, written as the .xlsx format lays it out.</summary>
    Private Shared Sub HojaDeCalculo(ruta As String, cabecera As String(), fila As String())
        ' Builds the inline-string cells of row n, with the column letter from ChrW(65 + i): index
        ' 0 gives A and 1 gives B, so the header becomes A1 and B1, and the letters run only as
        ' far as Z.
        Dim celdas = Function(valores As String(), n As Integer) String.Concat(valores.Select(Function(v, i) "<c r=""" & ChrW(65 + i) & n & """ t=""inlineStr""><is><t>" & v & "</t></is></c>"))
        ' The five parts a reader needs: content types, the package relationship to the workbook,
        ' the workbook naming sheet Hoja1, its relationship to sheet1, and the sheet with the two
        ' rows.
        Dim partes As New Dictionary(Of String, String) From {
            {"[Content_Types].xml", "<?xml version=""1.0"" encoding=""UTF-8""?><Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>"},
            {"_rels/.rels", "<?xml version=""1.0"" encoding=""UTF-8""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""xl/workbook.xml""/></Relationships>"},
            {"xl/workbook.xml", "<?xml version=""1.0"" encoding=""UTF-8""?><workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets><sheet name=""Hoja1"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>"},
            {"xl/_rels/workbook.xml.rels", "<?xml version=""1.0"" encoding=""UTF-8""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>"},
            {"xl/worksheets/sheet1.xml", "<?xml version=""1.0"" encoding=""UTF-8""?><worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData><row r=""1"">" & celdas(cabecera, 1) & "</row><row r=""2"">" & celdas(fila, 2) & "</row></sheetData></worksheet>"}}
        Using archivo As ZipArchive = ZipFile.Open(ruta, ZipArchiveMode.Create)
            For Each parte In partes
                ' Each entry's writer is disposed before the next entry is made, because an
                ' archive in Create mode takes only one open entry stream at a time.
                Using escritor As New StreamWriter(archivo.CreateEntry(parte.Key).Open())
                    escritor.Write(parte.Value)
                End Using
            Next
        End Using
    End Sub
End Class
