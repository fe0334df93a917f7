' Shows how many VeriFactu invoice records and closing summaries are still waiting to be sent,
' and, if the user accepts, resends the pending VeriFactu records. The constructor sets the shared
' globals in Principal, builds the form and translates it. It also stores the lowercased database
' name in Principal.tipo_programa. Load opens the background connection conBDsegundoPlano, which
' every sending routine and esAbono query through, so they can only run after Load. The accept
' button picks one of three sending routines from tipo_programa; each routine works through
' fac_registro in passes by the facturado code and closes the form afterwards.
Imports System.Data.OleDb
Public Class FrmEnviosPendientesVF
    Dim _ConBD As OleDbConnection
    Dim colores As ColorearNet
    ''' <summary>
    ''' Spanish is the default; any other value makes traducirFormulario run the database-driven
    ''' translation.
    ''' </summary>
    Dim _IdiomaActual As String = My.Resources.ControlLenguaje.Espanyol

    Dim trad As IdiomasNet
    Dim redimensionar As RedimensionarNet

    Public Sub New(ByVal _con As OleDbConnection, ByVal disco_num As String, ByVal procesador As String, ByVal _idioma As String, ByVal posicion As Point, ByVal tamaño As Size)

        ' The Principal globals are set before the helpers below are built, so anything reading
        ' them during construction sees this machine's values.
        Principal.disco_num = disco_num
        Principal.procesador = procesador
        Me._ConBD = _con
        Me._IdiomaActual = _idioma
        ' Colour settings are looked up under a key built from the running assembly's name joined
        ' to this form's full type name with an underscore.
        Me.colores = New ColorearNet(Me._ConBD, disco_num, procesador, Reflection.Assembly.GetExecutingAssembly.GetName.Name & "_" & Me.GetType.ToString)
        Me.redimensionar = New RedimensionarNet(Me._ConBD, disco_num, procesador)
        ' Builds and sizes the form first so translation has controls to work on.
        lanzarPrincipal(tamaño, posicion)
        traducirFormulario()
        ' The window title is copied after translation, so it shows the translated title label.
        Me.Text = lblTitulo.Text
    End Sub

    ''' <summary>
    ''' Translation is skipped entirely when the current language is Spanish, which leaves trad
    ''' unset in that case.
    ''' </summary>
    Private Sub traducirFormulario()
        If Me._IdiomaActual <> My.Resources.ControlLenguaje.Espanyol Then
            Me.trad = New IdiomasNet
            Me.trad.TraducirFormulario(Me._ConBD, Me)
        End If
    End Sub

    ''' <summary>
    ''' InitializeComponent must come first: colouring and resizing walk controls that only exist
    ''' after it runs.
    ''' </summary>
    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)

        Me.InitializeComponent()

        Me.colores.ColorearFormulario(Me)
        ' Scales the form from its designer size to the size passed by the caller.
        Me.redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
        Principal.tipo_programa = Me.obtenerNombreBD
        ' tipo_programa is kept in lower case so the Contains checks in cmdAceptar_Click can use
        ' lowercase literals.
        Principal.tipo_programa = Principal.tipo_programa.ToLower

    End Sub

    ''' <summary>
    ''' Returns the database name in upper case, taken either from the file name or, for SQL Server
    ''' providers, from the catalog.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombre As String = ""
        ' Takes the file name of the data source up to its first dot, e.g. a source of
        ' C:\datos\Tienda.mdb gives Tienda.
        nombre = Split(IO.Path.GetFileName(Me._ConBD.DataSource), ".")(0)

        ' For sqloledb or sqlncli providers the data source is a server, not a file, so the
        ' database name is used instead. The check lowercases the connection string, so any
        ' capitalisation of the provider name matches.
        If LCase(Me._ConBD.ConnectionString).Contains("provider=sqloledb") Or LCase(Me._ConBD.ConnectionString).Contains("provider=sqlncli") Then
            nombre = Me._ConBD.Database

        End If
        Return UCase(nombre)

    End Function

    Dim conBDsegundoPlano As ConexionNet
    Private Sub FrmEnviosPendientesVF_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Every later query in this form goes through this connection, so the sending routines and
        ' esAbono depend on Load having run.
        conBDsegundoPlano = New ConexionNet(_ConBD)
        Me.BackColor = Me.colores.ObtenerColor_Barras
        'Aqui miro si hay facturas pendientes de resgistro en el VERiFACCTU
        Dim contador As Integer = 0

        ' Only the rows are counted; the Fecha column itself is not used.
        Dim sql As String = "SELECT	Fecha From fac_registro where (enviado = 'NO' AND respuesta <> 'OK' ) and tipo= 'VERIFACTU'"
        Dim res As DataTableReader = conBDsegundoPlano.ConsultaBD_DataTableReader(sql)
        While res.Read
            contador += 1
        End While
        res.Close()
        ' Adds the closing summaries of type TB that are not future, not cancelled and not yet
        ' sent. It also takes those with a database error, or with a non-empty TicketBAI error
        ' other than OK.
        sql = "SELECT  fecha  From resumenes_cierres  where futuro ='NO' AND TBai ='NO' AND ANULADA='NO' AND (errorBBDD <>'OK' OR (errorTbai <>'OK' AND errorTbai <>'')) AND tipo_registro='TB'"
        res = conBDsegundoPlano.ConsultaBD_DataTableReader(sql)
        While res.Read
            contador += 1
        End While
        res.Close()

        ' The label text carries the placeholder .5, which is replaced by the combined count. For
        ' example, 2 pending records plus 1 summary turns .5 into 3.
        Me.Label1.Text = Me.Label1.Text.Replace(".5", contador)

        ' If the VeriFactu date read for this machine is already in the past, the accept button is
        ' hidden and the user can only leave with cmd_Salir.
        Dim Fecha_VF As Date = FuncionesComunes.ObtenerFVeriFactu(conBDsegundoPlano, Principal.disco_num, Principal.procesador)
        If Fecha_VF < Date.Now Then

            Me.cmdAceptar.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Sends in three passes over fac_registro, each in date order: first facturado 1 as original
    ''' invoices, then facturado 2 as credit notes or modifications, then facturado 3 as annulments.
    ''' </summary>
    Sub EnvioAutomaticoVeriFactu()
        Me.TopMost = False
        Me.frEnviandoTicketBai.Visible = True
        Me.Label21.Refresh()

        ' Only VERIFACTU rows not marked as sent and without an OK response are picked up. A row
        ' leaves this list once it is marked as sent or gets an OK response.
        Dim sql As String = "SELECT serieF, numfactura, anyoF, puesto, fecha from fac_registro	WHERE  enviado='NO' AND (respuesta <> 'OK' ) and (facturado = 1 ) and tipo='VERIFACTU' ORDER BY fecha"

        Dim res As DataTableReader = conBDsegundoPlano.ConsultaBD_DataTableReader(sql)

        Do While res.Read
            ' Each row advances the bar one step. The bar wraps back to zero at the maximum, so a
            ' long list keeps cycling instead of stopping at full.
            Me.ProgressBar1.PerformStep()
            Me.ProgressBar1.Refresh()
            If Not IsDBNull(res.Item("numfactura")) Then
                Dim enviarVF As New EnviarFacturaVF_R(conBDsegundoPlano, res.Item("numfactura"), _esboleta:=False)
                enviarVF.Enviar()
                ' A server error on an original invoice ends the whole routine, so the
                ' modification and annulment passes are not attempted in that run.
                If enviarVF.ErrorServidor Then
                    Exit Sub
                End If
                'este envio es un envio tipico de factura, que es la primera, por lo tanto no comprobamos si tiene que enviarse como factura de sustitución, ni como rnc ni pendiente de pago, puesto que es la factura original
            End If
            ' Wrapping here keeps PerformStep from being pinned at the maximum on the next row.
            If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then Me.ProgressBar1.Value = 0
        Loop
        res.Close()

        ' Resets between passes so the next pass starts from an empty bar once the previous one
        ' has filled.
        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Refresh()

        End If

        sql = "SELECT serieF, numfactura, anyoF, puesto, fecha from fac_registro	WHERE  enviado='NO' AND (respuesta <>'OK' ) and (facturado = 2 ) and tipo='VERIFACTU' ORDER BY fecha"
        res = conBDsegundoPlano.ConsultaBD_DataTableReader(sql)
        Do While res.Read
            Me.ProgressBar1.PerformStep()
            Me.ProgressBar1.Refresh()

            ' Both the number and anyoF must be present, since anyoF is passed to esAbono and to
            ' both sender classes.
            If Not IsDBNull(res.Item("numfactura")) And Not IsDBNull(res.Item("anyoF")) Then
                ' esAbono decides between a credit-note send and a modification send for the same
                ' facturado 2 row.
                If esAbono(res.Item("anyoF"), False) Then
                    Dim abonoVF As New AbonoFacturaVF_R(conBDsegundoPlano, res.Item("anyoF"), res.Item("numfactura"), _esboleta:=False)
                    abonoVF.Enviar()
                Else
                    Dim modificacionVF As New ModificacionFacturaVF_R(conBDsegundoPlano, res.Item("numfactura"), res.Item("anyoF"), _esboleta:=False)
                    modificacionVF.Enviar()
                End If

            End If
            If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then Me.ProgressBar1.Value = 0
        Loop
        res.Close()

        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Refresh()

        End If

        'Borrado pendiente

        sql = "SELECT serieF, numfactura, anyoF, puesto, fecha from fac_registro	WHERE  enviado='NO' AND (respuesta <>'OK' ) and (facturado = 3 ) and tipo='VERIFACTU' ORDER BY fecha"
        res = conBDsegundoPlano.ConsultaBD_DataTableReader(sql)
        Do While res.Read
            Me.ProgressBar1.PerformStep()

            If Not IsDBNull(res.Item("numfactura")) Then
                Dim anulacionVF As New AnulacionFacturaVF_R(conBDsegundoPlano, res.Item("numfactura"), _esboleta:=False)
                anulacionVF.Enviar()

            End If
            If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then Me.ProgressBar1.Value = 0
        Loop
        res.Close()


        ' Forces the bar full at the end whatever position the wrapping left it in.
        Me.ProgressBar1.Value = Me.ProgressBar1.Maximum
        Me.ProgressBar1.Refresh()
        'Para que quede bonito que se vaya llenando completamente
    End Sub

    ''' <summary>
    ''' Same pass structure as EnvioAutomaticoVeriFactu but with the _F sender classes. It adds
    ''' passes for codes 101 and 102, which are sent with the boleta flag set, and a code 102 row
    ''' goes through esAbono against fac_boletas.
    ''' </summary>
    Sub EnvioAutomaticoVeriFactu_Facturacion()

        Me.frEnviandoTicketBai.Visible = True
        Me.Label21.Refresh()

        Dim sql As String = "SELECT serieF, numfactura, anyoF, puesto, fecha from fac_registro	WHERE  enviado='NO' AND (respuesta <> 'OK' ) and (facturado = 1 ) and tipo='VERIFACTU' ORDER BY fecha"

        Dim res As DataTableReader = conBDsegundoPlano.ConsultaBD_DataTableReader(sql)

        Do While res.Read
            Me.ProgressBar1.PerformStep()
            Me.ProgressBar1.Refresh()
            If Not IsDBNull(res.Item("numfactura")) Then
                Dim enviarVF As New EnviarFacturaVF_F(conBDsegundoPlano, res.Item("numfactura"), _esboleta:=False)
                enviarVF.Enviar()
                ' As in the other routines, a server error during the first pass stops all later
                ' passes.
                If enviarVF.ErrorServidor Then
                    Exit Sub
                End If
                'este envio es un envio tipico de factura, que es la primera, por lo tanto no comprobamos si tiene que enviarse como factura de sustitución, ni como rnc ni pendiente de pago, puesto que es la factura original
            End If
            If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then Me.ProgressBar1.Value = 0
        Loop
        res.Close()

        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Refresh()

        End If

        sql = "SELECT serieF, numfactura, anyoF, puesto, fecha from fac_registro	WHERE  enviado='NO' AND (respuesta <>'OK') and (facturado = 101) and tipo='VERIFACTU' ORDER BY fecha"
        res = conBDsegundoPlano.ConsultaBD_DataTableReader(sql)
        Do While res.Read
            Me.ProgressBar1.PerformStep()
            Me.ProgressBar1.Refresh()

            If Not IsDBNull(res.Item("numfactura")) Then
                ' Code 101 rows go through the same original-invoice sender as code 1, only with
                ' the boleta flag set.
                Dim enviarVF As New EnviarFacturaVF_F(conBDsegundoPlano, res.Item("numfactura"), _esboleta:=True)
                enviarVF.Enviar()

            End If
            If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then Me.ProgressBar1.Value = 0
        Loop
        res.Close()

        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Refresh()

        End If
        sql = "SELECT serieF, numfactura, anyoF, puesto, fecha from fac_registro	WHERE  enviado='NO' AND (respuesta <>'OK' ) and (facturado = 2 ) and tipo='VERIFACTU' ORDER BY fecha"
        res = conBDsegundoPlano.ConsultaBD_DataTableReader(sql)
        Do While res.Read
            Me.ProgressBar1.PerformStep()
            Me.ProgressBar1.Refresh()

            If Not IsDBNull(res.Item("numfactura")) And Not IsDBNull(res.Item("anyoF")) Then
                If esAbono(res.Item("anyoF"), False) Then
                    Dim abonoVF As New AbonoFacturaVF_F(conBDsegundoPlano, res.Item("anyoF"), res.Item("numfactura"), _esboleta:=False)
                    abonoVF.Enviar()
                Else
                    Dim modificacionVF As New ModificacionFacturaVF_F(conBDsegundoPlano, res.Item("numfactura"), res.Item("anyoF"), _esboleta:=False)
                    modificacionVF.Enviar()
                End If

            End If
            If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then Me.ProgressBar1.Value = 0
        Loop
        res.Close()

        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Refresh()

        End If
        sql = "SELECT serieF, numfactura, anyoF, puesto, fecha from fac_registro	WHERE  enviado='NO' AND (respuesta <>'OK' ) and (facturado = 102) and tipo='VERIFACTU' ORDER BY fecha"
        res = conBDsegundoPlano.ConsultaBD_DataTableReader(sql)
        Do While res.Read
            Me.ProgressBar1.PerformStep()
            Me.ProgressBar1.Refresh()

            If Not IsDBNull(res.Item("numfactura")) And Not IsDBNull(res.Item("anyoF")) Then
                ' Passing True makes esAbono look the value up in fac_boletas instead of
                ' fac_facturas.
                If esAbono(res.Item("anyoF"), True) Then
                    Dim abonoVF As New AbonoFacturaVF_F(conBDsegundoPlano, res.Item("anyoF"), res.Item("numfactura"), _esboleta:=True)
                    abonoVF.Enviar()
                Else
                    Dim modificacionVF As New ModificacionFacturaVF_F(conBDsegundoPlano, res.Item("numfactura"), res.Item("anyoF"), _esboleta:=True)
                    modificacionVF.Enviar()
                End If

            End If
            If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then Me.ProgressBar1.Value = 0
        Loop
        res.Close()
        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Refresh()

        End If
        'Borrado pendiente
        sql = "SELECT serieF, numfactura, anyoF, puesto, fecha from fac_registro	WHERE  enviado='NO' AND (respuesta <>'OK' ) and (facturado = 3 ) and tipo='VERIFACTU' ORDER BY fecha"
        res = conBDsegundoPlano.ConsultaBD_DataTableReader(sql)
        Do While res.Read
            Me.ProgressBar1.PerformStep()

            If Not IsDBNull(res.Item("numfactura")) Then
                ' Annulments of code 3 rows are sent with the boleta flag off.
                Dim anulacionVF As New AnulacionFacturaVF_F(conBDsegundoPlano, res.Item("numfactura"), _esboleta:=False)
                anulacionVF.Enviar()

            End If
            If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then Me.ProgressBar1.Value = 0
        Loop
        res.Close()


        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Refresh()

        End If
        sql = "SELECT serieF, numfactura, anyoF, puesto, fecha from fac_registro	WHERE  enviado='NO' AND (respuesta <>'OK' ) and (facturado = 102) and tipo='VERIFACTU' ORDER BY fecha"
        res = conBDsegundoPlano.ConsultaBD_DataTableReader(sql)
        Do While res.Read
            Me.ProgressBar1.PerformStep()

            If Not IsDBNull(res.Item("numfactura")) Then
                Dim anulacionVF As New AnulacionFacturaVF_F(conBDsegundoPlano, res.Item("numfactura"), _esboleta:=True)
                anulacionVF.Enviar()

            End If
            If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then Me.ProgressBar1.Value = 0
        Loop
        res.Close()

        ' Leaves the bar visibly full when every pass has finished.
        Me.ProgressBar1.Value = Me.ProgressBar1.Maximum
        Me.ProgressBar1.Refresh()
        'Para que quede bonito que se vaya llenando completamente
    End Sub

    ''' <summary>
    ''' Variant for programs that match neither name group in cmdAceptar_Click: three passes using
    ''' the _T sender classes, with no boleta passes.
    ''' </summary>
    Sub EnvioAutomaticoVeriFactu_tpv()

        Me.frEnviandoTicketBai.Visible = True
        Me.Label21.Refresh()

        Dim sql As String = "SELECT serieF, numfactura, anyoF, puesto, fecha from fac_registro	WHERE  enviado='NO' AND (respuesta <> 'OK' ) and (facturado = 1 ) and tipo='VERIFACTU' ORDER BY fecha"

        Dim res As DataTableReader = conBDsegundoPlano.ConsultaBD_DataTableReader(sql)

        Do While res.Read
            Me.ProgressBar1.PerformStep()
            Me.ProgressBar1.Refresh()
            If Not IsDBNull(res.Item("numfactura")) Then
                Dim enviarVF As New EnviarFacturaVF_T(conBDsegundoPlano, res.Item("numfactura"), _esboleta:=False)
                enviarVF.Enviar()
                ' A server error here also stops the credit-note, modification and annulment
                ' passes.
                If enviarVF.ErrorServidor Then
                    Exit Sub
                End If
                'este envio es un envio tipico de factura, que es la primera, por lo tanto no comprobamos si tiene que enviarse como factura de sustitución, ni como rnc ni pendiente de pago, puesto que es la factura original
            End If
            If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then Me.ProgressBar1.Value = 0
        Loop
        res.Close()

        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Refresh()

        End If

        sql = "SELECT serieF, numfactura, anyoF, puesto, fecha from fac_registro	WHERE  enviado='NO' AND (respuesta <>'OK' ) and (facturado = 2 ) and tipo='VERIFACTU' ORDER BY fecha"
        res = conBDsegundoPlano.ConsultaBD_DataTableReader(sql)
        Do While res.Read
            Me.ProgressBar1.PerformStep()
            Me.ProgressBar1.Refresh()

            If Not IsDBNull(res.Item("numfactura")) And Not IsDBNull(res.Item("anyoF")) Then
                ' Same split as the other routines: a non-empty facturadoAbono selects the
                ' credit-note sender, otherwise the modification sender.
                If esAbono(res.Item("anyoF"), False) Then
                    Dim abonoVF As New AbonoFacturaVF_T(conBDsegundoPlano, res.Item("anyoF"), res.Item("numfactura"), _esboleta:=False)
                    abonoVF.Enviar()
                Else
                    Dim modificacionVF As New ModificacionFacturaVF_T(conBDsegundoPlano, res.Item("numfactura"), res.Item("anyoF"), _esboleta:=False)
                    modificacionVF.Enviar()
                End If

            End If
            If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then Me.ProgressBar1.Value = 0
        Loop
        res.Close()

        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Refresh()

        End If
        'Borrado pendiente
        sql = "SELECT serieF, numfactura, anyoF, puesto, fecha from fac_registro	WHERE  enviado='NO' AND (respuesta <>'OK' ) and (facturado = 3 ) and tipo='VERIFACTU' ORDER BY fecha"
        res = conBDsegundoPlano.ConsultaBD_DataTableReader(sql)
        Do While res.Read
            Me.ProgressBar1.PerformStep()

            If Not IsDBNull(res.Item("numfactura")) Then
                ' Annulments are sent with the boleta flag off, as for code 3 in the other
                ' routines.
                Dim anulacionVF As New AnulacionFacturaVF_T(conBDsegundoPlano, res.Item("numfactura"), _esboleta:=False)
                anulacionVF.Enviar()

            End If
            If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then Me.ProgressBar1.Value = 0
        Loop
        res.Close()


        Me.ProgressBar1.Value = Me.ProgressBar1.Maximum
        Me.ProgressBar1.Refresh()
        'Para que quede bonito que se vaya llenando completamente
    End Sub

    ''' <summary>
    ''' Returns True only when the first row found has a facturadoAbono value that is neither null
    ''' nor empty. No row, a null or an empty string all give False. esBoleta picks fac_boletas
    ''' instead of fac_facturas.
    ''' </summary>
    Public Function esAbono(ByVal numRet As Long, esBoleta As Boolean) As Boolean
        Dim esAb As Boolean = False

        ' The number is concatenated into the SQL text, so it must be numeric, which the Long
        ' parameter ensures.
        Dim sql As String = "SELECT facturadoAbono From fac_facturas WHERE numFactura = " & numRet
        If esBoleta Then
            sql = "SELECT facturadoAbono From fac_boletas WHERE numFactura = " & numRet

        End If

        Dim res As DataTableReader = conBDsegundoPlano.ConsultaBD_DataTableReader(sql)
        ' Only the first matching row is looked at; any further rows for the same number are
        ' ignored.
        If res.Read Then
            If Not IsDBNull(res.Item("facturadoAbono")) Then
                If res.Item("facturadoAbono").ToString.Length > 0 Then
                    esAb = True
                End If
            End If
        End If
        res.Close()
        Return esAb
    End Function
    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        'Si pulsamos sobre SI quiere decir que queremos que envie y hay que cerrar el formulario y luego llamamos a envio
        If FuncionesComunes.TieneConexionAInternet() Then
            ' Starts the on-screen countdown from 10 before the sending starts.
            Me.TmrContador.Enabled = True
            Me.Label2.Text = "10"
            ' The checks run in order, so a name that contains factura, facturacion or cafeteria
            ' takes the first routine even if it also contains miau, facturero or costa. Any name
            ' matching none of these goes to the _tpv routine.
            If Principal.tipo_programa.Contains("facturacion") Or Principal.tipo_programa.Contains("factura") Or Principal.tipo_programa.Contains("cafeteria") Then

                EnvioAutomaticoVeriFactu()
            ElseIf Principal.tipo_programa.Contains("miau") Or Principal.tipo_programa.Contains("facturero") Or Principal.tipo_programa.Contains("costa") Then
                EnvioAutomaticoVeriFactu_Facturacion()
            Else
                Me.EnvioAutomaticoVeriFactu_tpv()
            End If
        Else
            ' Without a connection nothing is sent, but the form still closes below with an OK
            ' result.
            MsgBox("ERROR: No se tiene conexión a internet para enviar las facturas pendientes", MsgBoxStyle.Information, "ERROR")
        End If

        ' The result is OK whenever accept was pressed, whether the sending finished, stopped on a
        ' server error or was skipped for lack of a connection.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()


    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Closing with Cancel tells the caller that no sending was attempted from this form.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Counts Label2 down by one each tick. Once it reaches zero or below, the next tick puts it
    ''' back to 10, so the countdown repeats. It reads the number back from the label text, so the
    ''' label must always hold an integer.
    ''' </summary>
    Private Sub TmrContador_Tick(sender As Object, e As EventArgs) Handles TmrContador.Tick
        If Not CInt(Label2.Text) > 0 Then
            Label2.Text = 10
            Label2.Refresh()
        Else
            Label2.Text = CInt(Label2.Text) - 1
            Label2.Refresh()
        End If
    End Sub

End Class
