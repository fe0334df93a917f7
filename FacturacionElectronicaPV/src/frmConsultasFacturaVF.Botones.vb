' Handles the button and timer events of the invoice and ticket query form. It switches between an
' invoice view and a ticket view and refills the grid for the chosen state or series filter. The
' fields facturaTicket, Buscar_Estado and Buscar_Serie keep the view and the filters between
' clicks, and most refills clear grid_Facturas, run the fill routines for the current mode and
' finish with OrdenarGrid. Listings open the signed-invoice database through AbroConexionInformes,
' pick a listing class by the program type text and close the connection afterwards. Error reasons
' are read from XML files under the application's XML folder, whose names are built from the
' series plus state and mode suffixes.
Imports System.Data.OleDb
Imports System.ServiceModel
Imports FacturacionElectronicaPV.ComunicacionProsegur
Imports System.Xml
Imports Newtonsoft
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.IO
Imports ThoughtWorks.QRCode
Imports System.Drawing
Imports System.Drawing.Imaging

Partial Public Class frmConsultasFacturaVF
    Inherits System.Windows.Forms.Form

    Dim cd As ColorearNet
    ''' <summary>
    ''' True while the ticket view is selected. It decides which fill routines run and which suffix
    ''' is added to XML file names.
    ''' </summary>
    Dim facturaTicket As Boolean
    Dim NBindingSource As BindingSource
    Dim Buscar_Estado As String
    ''' <summary>
    ''' Series filter, set by the Anuladas and Rectificados buttons and cleared by the three state
    ''' filter buttons.
    ''' </summary>
    Dim Buscar_Serie As String
    Dim ficheroFactura As String
    ''' <summary>
    ''' Builds the saved XML name from the series, a state suffix and a ticket suffix. For example,
    ''' series "A12" in the Rechazada state in ticket mode gives "A12_Rechazada_Sin_Firmar.xml". It
    ''' reads the first error-code element and translates it. The result is empty when the folder or
    ''' file is missing, the element is absent, or the code is unknown.
    ''' </summary>
    Private Function ObtenerMensajeErrorXMLAeat(numSerie As String, estadoFicheroFactura As String) As String
        Dim strMotivoError As String = ""

        Dim rutaGurdarXml = Application.StartupPath & Constantes.Carpetas.Xml
        If (System.IO.Directory.Exists(rutaGurdarXml)) Then
            Dim nombreArchivo As String = numSerie
            ' Only the Firmada and Rechazada states add a suffix, so any other state looks up the
            ' plain series name.
            Select Case estadoFicheroFactura
                Case Constantes.EstadosFactura.Firmada
                    nombreArchivo += "_Firmada"
                Case Constantes.EstadosFactura.Rechazada
                    nombreArchivo += "_Rechazada"
            End Select
            If (facturaTicket) Then
                nombreArchivo += "_Sin_Firmar"
            End If

            Dim rutaArchivoCompleta = Application.StartupPath + Constantes.Carpetas.Xml + nombreArchivo + ".xml"

            If (System.IO.File.Exists(rutaArchivoCompleta)) Then
                Dim documentoXML As XmlDocument = New XmlDocument()
                documentoXML.Load(rutaArchivoCompleta)
                ' Indexing an empty node list yields Nothing, which the check below turns into an
                ' empty code rather than an exception.
                Dim nodoError As XmlNode = documentoXML.GetElementsByTagName(Constantes.Xml.CodigoError)(0)
                Dim idError As String = ""
                If nodoError IsNot Nothing Then
                    idError = nodoError.InnerText
                End If
                If (idError.Length > 0) Then
                    strMotivoError = ObtenerDescripcionError(idError)
                End If
            End If
        End If
        Return strMotivoError
    End Function
    ''' <summary>
    ''' Maps the six known error codes to their Spanish text. Any other code returns an empty
    ''' string, so the caller shows no reason.
    ''' </summary>
    Function ObtenerDescripcionError(ByVal codError As String) As String
        Dim descError As String = ""
        Select Case codError
            Case "1103"
                descError = "El valor de campo Nombre/RazónSocial del detalle del Destinatario ha de ser alfanumérico."
            Case "1102"
                descError = "El valor de campo NIF del detalle del Destinatario ha de ser alfanumérico."
            Case "1300"
                descError = "El documento solicitado no existe."
            Case "4115"
                descError = "El valor de campo NumSerie no tiene un formato válido."
            Case "4108"
                descError = "El Destinatario tiene un NIF a VERIFICAR y una identificación exterior."
            Case "3000"
                descError = "Error interno"
            Case Else
                descError = ""
        End Select


        Return descError
    End Function
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Opens the report connection, asks for a date range, and builds a sales listing filtered by
    ''' the current state and series filters. The listing class depends on the program type.
    ''' </summary>
    Private Sub cmdEnviarEmail_Click(sender As Object, e As EventArgs) Handles cmdEnviarEmail.Click

        AbroConexionInformes()

        ' Para centrar el formulario
        Dim esquina As Integer = (Me.Width - Me.ClientSize.Width) / 2
        ' Screen position of the botones panel, used to place the listing window over the buttons
        ' area.
        Dim puntoAparicion As New Point(esquina + Me.Left + botones.Left, esquina + Me.Top + cabecera.Top + botones.Top + 23)
        Dim tamaño As Size = botones.Size

        ' Creo el informe pidiéndole que no lo previsualice
        If (Principal.tipo_programa.ToLower.Contains("tienda") Or Principal.tipo_programa.ToLower.Contains("pdv") Or Principal.tipo_programa.ToLower.Contains("prosegur")) Then
            ' Ventas Tienda - PROSEGUR
            Dim ventas As New Listado_Ventas_VF_R(Principal.con, con, puntoAparicion, tamaño, cd, Principal.tam, "", Principal.tipo_programa, False)

            ' Creamos un formulario para recoger las fechas brutas
            Dim TipoManf As New frmFechas(False)

            If TipoManf.ShowDialog = DialogResult.OK Then

                ' Traigo las fechas de arriba, No formateadas
                ventas.CrearListadoVentasVeriFactu(TipoManf.fdesderesumen, TipoManf.fhastaresumen, TipoManf.fechaNoIniResumen, TipoManf.fechaNoFinResumen, Buscar_Estado, Buscar_Serie)
            End If
        ElseIf (Principal.tipo_programa.ToLower.Contains("fine") Or Principal.tipo_programa.ToLower.Contains("clasic")) Then
            ' Pedido FINE
            Dim Pedido As New Listado_Ventas_VF_F(Principal.con, con, puntoAparicion, tamaño, cd, Principal.tam, "", Principal.tipo_programa, False)
            ' Creamos un formulario para recoger las fechas brutas
            Dim TipoManf As New frmFechas(False)

            If TipoManf.ShowDialog = DialogResult.OK Then

                ' Traigo las fechas de arriba, No formateadas
                Pedido.CrearListadoVentasVeriFactu(TipoManf.fdesderesumen, TipoManf.fhastaresumen, TipoManf.fechaNoIniResumen, TipoManf.fechaNoFinResumen, Buscar_Estado, Buscar_Serie)
            End If
        Else
            ' Factura TIENDA - TEMPORAL
            Dim ventas As New Listado_Ventas_VF_T(Principal.con, con, puntoAparicion, tamaño, cd, Principal.tam, "", Principal.tipo_programa, False)
            ' Creamos un formulario para recoger las fechas brutas
            Dim TipoManf As New frmFechas(False)

            If TipoManf.ShowDialog = DialogResult.OK Then
                ' Traigo las fechas de arriba, No formateadas
                ventas.CrearListadoVentasVeriFactu(TipoManf.fdesderesumen, TipoManf.fhastaresumen, TipoManf.fechaNoIniResumen, TipoManf.fechaNoFinResumen, Buscar_Estado, Buscar_Serie)
            End If
        End If
        ' Closes the connection opened at the start, whether the date dialog was accepted or
        ' cancelled.
        con.Close()
    End Sub
    ''' <summary>
    ''' Opens the Facturacion_PV_Firmada.mdb file in the Datos folder under the startup path into
    ''' the form's con field. Callers must close it when done.
    ''' </summary>
    Sub AbroConexionInformes()

        Dim carpeta As String = "Data Source=" & Application.StartupPath & "\Datos\Facturacion_PV_Firmada.mdb"
        con = New System.Data.OleDb.OleDbConnection(carpeta)
        con.Open()

    End Sub
    ''' <summary>
    ''' Has no Handles clause, so nothing in this file connects it to an event; the same holds for
    ''' the other empty handlers.
    ''' </summary>
    Private Sub Table_Conceptos_RowChanging(sender As Object, e As EventArgs)

    End Sub

    Private Sub Table_Conceptos_ColumnChanging(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Makes the progress bar run from 0 to 100 and then restart at 0, giving a looping wait
    ''' indicator.
    ''' </summary>
    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        If progreso.Value = 100 Then
            progreso.Value = 0
        Else
            progreso.Value = progreso.Value + 1
        End If
    End Sub
    ''' <summary>
    ''' Highlights the invoice button, leaves ticket mode and refills the grid with the header, data
    ''' and concepts routines, in the same order every invoice refill uses.
    ''' </summary>
    Private Sub btnFactura_Click(sender As Object, e As EventArgs) Handles btnFactura.Click
        btnFactura.BackColor = cd.ObtenerColor_Foco
        btnTicket.BackColor = cd.ObtenercolorFondoBoton
        facturaTicket = False

        If grid_Facturas.RowCount > 0 Then
            grid_Facturas.Rows.Clear()
        End If

        RellenarGridCabeceraFacturas()
        ObtenerDatosFacturasCabecera()
        RellenarGridConceptosFacturas()
    End Sub

    ''' <summary>
    ''' Highlights the ticket button and enters ticket mode. PROSEGUR and TIENDA types load the
    ''' grid, refresh it and add totals; every other type uses the classic ticket header fill.
    ''' </summary>
    Private Sub btnTicket_Click(sender As Object, e As EventArgs) Handles btnTicket.Click
        btnFactura.BackColor = cd.ObtenercolorFondoBoton
        btnTicket.BackColor = cd.ObtenerColor_Foco
        facturaTicket = True

        If grid_Facturas.RowCount > 0 Then
            grid_Facturas.Rows.Clear()
        End If

        ' Unlike the listing branch, this test does not include "pdv", so a PDV-only type takes
        ' the classic path.
        If (Principal.tipo_programa.ToUpper.Contains("PROSEGUR") Or Principal.tipo_programa.ToUpper.Contains("TIENDA")) Then

            cargarGrid()

            Refresh_Click()

            RellenarGridTicketTotales()

        Else

            RellenarGridTicketsCabeceraClasico()

        End If
        OrdenarGrid()
    End Sub

    ''' <summary>
    ''' Refreshes the grid for the current mode and filters without changing them. In ticket mode it
    ''' skips the totals fill that the ticket button runs.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        If grid_Facturas.RowCount > 0 Then
            grid_Facturas.Rows.Clear()
        End If

        If Not facturaTicket Then

            RellenarGridCabeceraFacturas()
            ObtenerDatosFacturasCabecera()
            RellenarGridConceptosFacturas()
        Else
            If (Principal.tipo_programa.ToUpper.Contains("PROSEGUR") Or Principal.tipo_programa.ToUpper.Contains("TIENDA")) Then

                cargarGrid()

                Refresh_Click()

            Else
                RellenarGridTicketsCabeceraClasico()
            End If
        End If
        OrdenarGrid()
    End Sub
    ''' <summary>
    ''' Filters to rejected records. The series filter is cleared so that only the state applies.
    ''' </summary>
    Private Sub btnFiltroRechazados_Click(sender As Object, e As EventArgs) Handles btnFiltroRechazados.Click
        Buscar_Serie = ""
        Buscar_Estado = Constantes.EstadosFactura.Rechazada
        If grid_Facturas.RowCount > 0 Then
            grid_Facturas.Rows.Clear()
        End If

        If Not facturaTicket Then

            RellenarGridCabeceraFacturas()
            ObtenerDatosFacturasCabecera()
            RellenarGridConceptosFacturas()
        Else
            If (Principal.tipo_programa.ToUpper.Contains("PROSEGUR") Or Principal.tipo_programa.ToUpper.Contains("TIENDA")) Then

                cargarGrid()

                Refresh_Click()

            Else

                RellenarGridTicketsCabeceraClasico()

            End If
        End If
        OrdenarGrid()
    End Sub

    ''' <summary>
    ''' Filters to signed records, with the series filter cleared.
    ''' </summary>
    Private Sub btnFiltroRecibidos_Click(sender As Object, e As EventArgs) Handles btnFiltroRecibidos.Click
        Buscar_Serie = ""
        Buscar_Estado = Constantes.EstadosFactura.Firmada
        If grid_Facturas.RowCount > 0 Then
            grid_Facturas.Rows.Clear()
        End If

        If Not facturaTicket Then
            RellenarGridCabeceraFacturas()
            ObtenerDatosFacturasCabecera()
            RellenarGridConceptosFacturas()
        Else
            If (Principal.tipo_programa.ToUpper.Contains("PROSEGUR") Or Principal.tipo_programa.ToUpper.Contains("TIENDA")) Then

                cargarGrid()

                Refresh_Click()

            Else
                RellenarGridTicketsCabeceraClasico()
            End If
        End If
        OrdenarGrid()
    End Sub

    ''' <summary>
    ''' Clears both filters and refills the current mode with every record.
    ''' </summary>
    Private Sub btnFiltroTodos_Click(sender As Object, e As EventArgs) Handles btnFiltroTodos.Click
        Buscar_Serie = ""
        Buscar_Estado = ""
        If grid_Facturas.RowCount > 0 Then
            grid_Facturas.Rows.Clear()
        End If
        If Not facturaTicket Then
            RellenarGridCabeceraFacturas()
            ObtenerDatosFacturasCabecera()
            RellenarGridConceptosFacturas()
        Else
            If (Principal.tipo_programa.ToUpper.Contains("PROSEGUR") Or Principal.tipo_programa.ToUpper.Contains("TIENDA")) Then
                cargarGrid()

                Refresh_Click()
            Else
                RellenarGridTicketsCabeceraClasico()

            End If
        End If
        OrdenarGrid()

    End Sub
    ''' <summary>
    ''' Applies an equality filter to NBindingSource and doubles any single quotes. For example,
    ''' texto "O'Neil" with campo "Cliente" gives "Cliente = 'O''Neil'". Empty text removes the
    ''' filter. It returns the binding source's row count, or 0 when there is no data source or when
    ''' the filter raises an error, which is shown in a message box.
    ''' </summary>
    Public Function Filtrar_DataGridView(ByVal texto As String, ByVal campo As String, ByVal DataGridView As DataGridView) As Integer
        If NBindingSource.DataSource Is Nothing Then
            Return 0
        Else
            Try
                Dim filtro As String = String.Empty
                If texto.Length > 0 Then

                    filtro = String.Format("{0} = '{1}'", campo, texto.Replace("'", "''"))
                End If
                NBindingSource.Filter = filtro
                DataGridView.DataSource = NBindingSource.DataSource
                Return NBindingSource.Count
            Catch ex As Exception
                MsgBox(ex.Message.ToString, MsgBoxStyle.Critical)
                Return 0
            End Try
        End If
    End Function

    ''' <summary>
    ''' Sets the series filter to cancelled records but keeps any state filter. It runs only the
    ''' concepts fill, whatever the mode.
    ''' </summary>
    Private Sub btnAnuladas_Click(sender As Object, e As EventArgs) Handles btnAnuladas.Click
        Buscar_Serie = Constantes.TextoBuscarSerie.Anuladas
        If grid_Facturas.RowCount > 0 Then
            grid_Facturas.Rows.Clear()
        End If
        RellenarGridConceptosFacturas()


        OrdenarGrid()
    End Sub

    ''' <summary>
    ''' Sets the series filter to corrective records but keeps any state filter, then runs only the
    ''' header data fill.
    ''' </summary>
    Private Sub btnRectificados_Click(sender As Object, e As EventArgs) Handles btnRectificados.Click
        Buscar_Serie = Constantes.TextoBuscarSerie.Rectificativas
        If grid_Facturas.RowCount > 0 Then
            grid_Facturas.Rows.Clear()
        End If
        ObtenerDatosFacturasCabecera()


        OrdenarGrid()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim listaErrores As New frmListaErrores(Principal.bd)
        listaErrores.ShowDialog()
    End Sub

    Private Sub TextBox1_GotFocus(sender As Object, e As EventArgs) Handles TextBox1.GotFocus
        TextBox1.SelectAll()
    End Sub

    Private Sub cmdFiltrarInf_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' For rows whose state contains the batch text, shows the signature-list text from the saved
    ''' XML. Other rows open ficheroFactura with its associated program.
    ''' </summary>
    Private Sub btnComprobar_Click(sender As Object, e As EventArgs) Handles btnComprobar.Click
        If grid_Facturas.CurrentRow Is Nothing Then
            Exit Sub
        End If
        ' The cell text is lowercased but the constant is not, so a match needs the constant
        ' itself to be lowercase.
        If (grid_Facturas.CurrentRow().Cells.Item("Estado").Value.ToString.ToLower.Contains(Constantes.ResumenLote.TextoRemesa)) Then
            ' The column depends on the mode, and the value is converted to Long, so the cell must
            ' hold a number. In ticket mode the Tienda constant goes before the extension.
            Dim serieFactura As Long = grid_Facturas.CurrentRow().Cells.Item(IIf(facturaTicket, "Referencia", "Serie")).Value
            Dim rutaFicheroXML As String = Application.StartupPath & Constantes.Carpetas.Xml & serieFactura & Constantes.Extensiones.Xml
            If (facturaTicket) Then
                rutaFicheroXML = Application.StartupPath & Constantes.Carpetas.Xml & serieFactura & Constantes.Almacen.Tienda & Constantes.Extensiones.Xml
            End If
            Dim documentoXML As XmlDocument
            If (System.IO.File.Exists(rutaFicheroXML)) Then
                documentoXML = New XmlDocument()
                documentoXML.Load(rutaFicheroXML)
                Dim nameT As New XmlDocument
                nameT.LoadXml(documentoXML.InnerXml)

                ' The namespace manager must share the name table of the document being queried,
                ' so it is built from nameT.
                Dim mgr As New XmlNamespaceManager(nameT.NameTable)
                mgr.AddNamespace(Constantes.Xml.Prefix, Constantes.Xml.Namespace)
                Dim element2C As XmlNode = nameT.SelectSingleNode(Constantes.XPath.ListaFirmas, mgr)
                Dim errorC As String = ""
                If Not element2C Is Nothing Then
                    Dim xmlATextC As String = element2C.InnerText
                    errorC = xmlATextC
                End If
                If errorC.Length > 0 Then
                    ' This test is case-sensitive, unlike the batch test above. For states
                    ' containing the deadline or not-sent text, the not-sent invoice note is
                    ' appended.
                    If (grid_Facturas.CurrentRow().Cells.Item("Estado").Value.ToString.Contains(Constantes.ResumenLote.TextoPlazo) Or grid_Facturas.CurrentRow().Cells.Item("Estado").Value.ToString.Contains(Constantes.ResumenLote.TextoNoEnviado)) Then
                        errorC += Constantes.ResumenLote.NumeroFacturaNoEnviada
                    End If
                    MsgBox(errorC, vbInformation, Constantes.Mensajes.Informacion)
                Else
                    MsgBox(Constantes.Mensajes.NoFacturaVeriFact, vbInformation, Constantes.Mensajes.Informacion)
                End If
            Else
                MsgBox(Constantes.Mensajes.NoFacturaVeriFact, vbInformation, Constantes.Mensajes.Informacion)
            End If
        Else
            If (ficheroFactura.Length > 0) Then
                Process.Start(ficheroFactura)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Wired to the LblRehacer label. cmdAceptar becomes visible only when the typed text equals
    ''' the constant, and it stays as it was otherwise.
    ''' </summary>
    Private Sub cmdDescripcionErrores_Click(sender As Object, e As EventArgs) Handles LblRehacer.Click
        Dim contraseña As String = InputBox(Constantes.Mensajes.IntroducirContraseña)
        If contraseña = Constantes.Contraseña Then
            cmdAceptar.Visible = True
        End If
    End Sub
End Class
