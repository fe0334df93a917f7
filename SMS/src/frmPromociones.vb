' Builds lists of customers for SMS promotions. Each OK button turns one criterion into a query on
' Cliente, fills a DataSet table named "Cliente" and opens frmListaClientesPromos with it as a
' modal window, along with a title. A single shared form is handed out through Instance and
' cleared on exit. The constructor stores the database and utility objects before it builds the
' controls. Load reads the maximum text length that the numeric key filters use, and date filters
' are written with Formato_Fecha, which is chosen from the connection's provider.
Imports System.Data.OleDb
Public Class frmPromociones

    Dim Frm_Ancho, Frm_Alto As Double
    Dim SQLLng As String
    ''' <summary>
    ''' Shared by every call to Instance, so only one form is live at a time until it is cleared or
    ''' disposed.
    ''' </summary>
    Shared frmInstancia As frmPromociones
    Dim Formato_Fecha As String = "Short date"
    Dim bIngles As Boolean = False

    Public Shared Shadows ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1) As frmPromociones
        Get

            ' A form that was closed is disposed, so a new one is built; a live one is only
            ' brought to the front with Activate.
            If frmInstancia Is Nothing OrElse frmInstancia.IsDisposed Then
                frmInstancia = New frmPromociones(_bd, _ut)

            Else
                frmInstancia.Activate()
            End If

            Return frmInstancia

        End Get


    End Property

    Private Sub cmd_Salir_Click(sender As System.Object, e As System.EventArgs) Handles cmd_Salir.Click
        ' Cleared before closing so the next Instance call builds a new form instead of returning
        ' this one.
        frmInstancia = Nothing
        Me.Close()

    End Sub



    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1)

        ' These must be set before lanzarPrincipal, which reads c_bd.conexion, c_ut.disco_num and
        ' c_ut.proc.
        c_bd = _bd
        c_ut = _ut


        ' Only the msolap and ACE OLE DB providers switch from "Short date" to "dd/MM/yyyy". Every
        ' query below puts dates between # delimiters using Formato_Fecha, so this choice decides
        ' how the provider reads them.
        If LCase(c_bd.conexion.ConnectionString).Contains("provider=msolap") _
        Or LCase(c_bd.conexion.ConnectionString).Contains("provider=microsoft.ace.oledb") Then

            bIngles = True
            Formato_Fecha = "dd/MM/yyyy"
        End If


        lanzarPrincipal()


    End Sub

    Dim cls_Colorear As Redimensionar.Colorear
    Dim cls_Redimensionar As New Redimensionar.Redimensionar

    Private c_bd As ConexionBD.ConexionBD
    Private c_ut As Utilidades.Utilidades1

    Private I_Longitud_Texto As Integer = 0

    ''' <summary>
    ''' Called once from the constructor; creates the controls, then applies colours and sizing that
    ''' depend on them.
    ''' </summary>
    Public Sub lanzarPrincipal()


        InitializeComponent()

        ' Must follow InitializeComponent, because ColorearFormulario works on the controls it
        ' creates.
        cls_Colorear = New Redimensionar.Colorear(c_bd.conexion, c_ut.disco_num, c_ut.proc)
        cls_Colorear.ColorearFormulario(Me)

        ' Scales the form against the primary screen's working area; Frm_Ancho and Frm_Alto record
        ' the size after scaling.
        cls_Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height)
        Frm_Ancho = Me.Width
        Frm_Alto = Me.Height

        ' Copies this form's text and border colours into shared App.DatabaseHelpers settings, so
        ' later helper output uses the same palette.
        App.DatabaseHelpers.AlternateColor = cls_Colorear.Obtenercolorletra
        App.DatabaseHelpers.HighlightColor = cmd_Salir.FlatAppearance.BorderColor

    End Sub

    Private Sub frmPromociones_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Only the first row of Tabla_Propiedades is read.
        Dim consCaracteres As DataTableReader = c_bd.ConsultaBD_DataTableReader("SELECT * from Tabla_Propiedades")

        If consCaracteres.Read Then
            ' A DBNull value gives 2; if the table has no rows the length stays at 0. IIf
            ' evaluates both branches before it picks one.
            Me.I_Longitud_Texto = IIf(IsDBNull(consCaracteres("Max_Longitud_Cadenas")), 2, consCaracteres("Max_Longitud_Cadenas"))
        End If

        App.DatabaseHelpers.ResetPanel(Frame4)

    End Sub

    Private Sub btnOKTodos_Click(sender As System.Object, e As System.EventArgs) Handles btnOKTodos.Click


        ' Same query string as btnOKNavidades; the two differ only in the title passed on.
        Dim cadSQL As String = cad_PromocionTodos
        Dim myDataAdapter As New OleDbDataAdapter(cadSQL, c_bd.conexion)
        Dim myDataSet As New DataSet
        myDataAdapter.Fill(myDataSet, "Cliente")

        LlamarFormularioPromo(lblTodos.Text, myDataSet, Me.lblTodos.Text)

    End Sub

    Private Sub btnOKCodPostal_Click(sender As System.Object, e As System.EventArgs) Handles btnOKCodPostal.Click

        If Me.txtCodPostal.Text.Length > 0 Then

            Dim strSql As String = "SELECT * FROM Cliente WHERE Cod_Postal = ? order by DNI"
            Dim myDataAdapter As New OleDbDataAdapter(strSql, c_bd.conexion)
            ' OleDb parameters are positional, so "?" is only a placeholder name. The postal code
            ' is bound as text, not pasted into the SQL.
            myDataAdapter.SelectCommand.Parameters.AddWithValue("?", txtCodPostal.Text)
            Dim myDataSet As New DataSet
            myDataAdapter.Fill(myDataSet, "Cliente")
            LlamarFormularioPromo(lblCodPostal.Text, myDataSet, Me.lblCodPostal.Text)
        Else
            ' With an empty box no query runs and focus returns to the box.
            MsgBox("Debes introducir un código postal.", MsgBoxStyle.Information, "Error código postal")
            Me.txtCodPostal.Focus()
        End If

    End Sub

    ''' <summary>
    ''' cadTitulo may carry the values the user entered, while cadTituloOriginal is always the bare
    ''' label text.
    ''' </summary>
    Private Sub LlamarFormularioPromo(ByVal cadTitulo As String, ByVal dts As DataSet, ByVal cadTituloOriginal As String)
        Dim f_promoClientesEnvioSMS As New frmListaClientesPromos(c_bd, c_ut, cadTitulo, dts, cadTituloOriginal)

        f_promoClientesEnvioSMS.ShowDialog()
        ' ShowDialog blocks until the list closes; a modal form is not disposed on close, so it is
        ' disposed here.
        f_promoClientesEnvioSMS.Dispose()

    End Sub

    Private Sub btnOKConsumo_Click(sender As System.Object, e As System.EventArgs) Handles btnOKConsumo.Click
        If Me.txtConsumoDesde.Text.Length = 0 And Me.txtConsumoHasta.Text.Length = 0 Then
            MsgBox("Debes completar algún texto en Cantidad de consumo.", MsgBoxStyle.Information, "Cantidad consumida")
            txtConsumoDesde.Focus()
        Else
            ' The Euros range is inclusive at both ends and limited to rows updated in the last
            ' year. For example, 100 and 500 match 100 <= Euros <= 500; an empty box leaves that end
            ' open. The boxes pass through CDbl and invariant formatting, so only numeric text
            ' reaches the SQL.
            Dim strSql As String = "SELECT * FROM Cliente WHERE Fecha_Actualizacion >= #" _
                + Format(DateTime.Now.AddYears(-1), Formato_Fecha) + "#"
            ' CDbl reads the text with the current culture, and the invariant output always uses
            ' '.', so under a Spanish culture "12,5" becomes 12.5 in the SQL.
            If txtConsumoDesde.Text.Length > 0 Then strSql += " AND Euros >= " + CDbl(txtConsumoDesde.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)
            If txtConsumoHasta.Text.Length > 0 Then strSql += " AND Euros <= " + CDbl(txtConsumoHasta.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)
            strSql += " order by DNI"
            Dim myDataAdapter As New OleDbDataAdapter(strSql, c_bd.conexion)
            Dim myDataSet As New DataSet
            myDataAdapter.Fill(myDataSet, "Cliente")
            ' For example, 100 and 500 give the label text followed by ": 100 hasta 500 euros".
            LlamarFormularioPromo(Me.lblConsumo.Text + ": " + txtConsumoDesde.Text + " hasta " + txtConsumoHasta.Text + " euros", myDataSet, Me.lblConsumo.Text)
        End If


    End Sub

    Private Sub FocoColor(sender As System.Object, e As System.EventArgs) Handles txtCodPostal.GotFocus, txtConsumoDesde.GotFocus, _
    txtConsumoHasta.GotFocus, txtVisitas.GotFocus, txtCompras.GotFocus
        ' sender is late-bound, so BackColor and SelectAll are resolved at run time on the
        ' TextBox.
        sender.BackColor = cls_Colorear.ObtenerColor_Foco()
        sender.SelectAll()
    End Sub

    Private Sub SoloNumeros(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtConsumoDesde.KeyPress, txtConsumoHasta.KeyPress, txtCompras.KeyPress
        Dim Comprobar As New Comprobaciones.Comprobaciones
        ' The character returned replaces the typed one; the length read in Load is passed as the
        ' limit.
        e.KeyChar = Comprobar.textoNumerico(e.KeyChar, sender, Me.I_Longitud_Texto)
    End Sub

    Private Sub SoloNumerosSinSeparador(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtVisitas.KeyPress
        Dim Comprobar As New Comprobaciones.Comprobaciones
        ' The months box uses a separate check that takes no length limit.
        e.KeyChar = Comprobar.textoSoloNumeros(e.KeyChar)
    End Sub


    Private Sub FocoColorblanco(sender As System.Object, e As System.EventArgs) Handles txtCodPostal.LostFocus, txtConsumoDesde.LostFocus _
        , txtConsumoHasta.LostFocus, txtVisitas.LostFocus, txtCompras.LostFocus

        ' Restores the normal box colour that FocoColor replaced.
        sender.BackColor = cls_Colorear.ObtenercolorTextBox()

    End Sub

    Private Sub btnOKVisitas_Click(sender As System.Object, e As System.EventArgs) Handles btnOKVisitas.Click


        If Me.txtVisitas.Text.Length > 0 Then
            ' Selects rows last updated on or before N months ago, so N = 3 lists customers with
            ' no update in the last three months. It also leaves out rows whose DNI equals Nombre
            ' or a single space.
            Dim strSql As String = "SELECT * FROM Cliente WHERE Cliente.Fecha_Actualizacion <=#" + Format(DateTime.Now.AddMonths(-CInt(Me.txtVisitas.Text)), Me.Formato_Fecha) + "# AND DNI NOT IN(Nombre, "" "")" + "order by DNI"
            Dim myDataAdapter As New OleDbDataAdapter(strSql, c_bd.conexion)
            Dim myDataSet As New DataSet
            myDataAdapter.Fill(myDataSet, "Cliente")
            LlamarFormularioPromo(Me.lblVisitas.Text + ": " + txtVisitas.Text + " meses", myDataSet, Me.lblVisitas.Text)
        Else
            MsgBox("Debes introducir el número de meses", MsgBoxStyle.Information, "Error meses")
            Me.txtVisitas.Focus()
        End If
    End Sub


    Private Sub btnOKCompras_Click(sender As System.Object, e As System.EventArgs) Handles btnOKCompras.Click

        If Me.txtCompras.Text.Length > 0 Then
            ' Needs both an update within the last six months and Euros at or above the value; for
            ' example, 50 gives Euros >= 50.
            Dim strSql As String = "SELECT * FROM Cliente WHERE Fecha_Actualizacion >= #" + Format(DateTime.Now.AddMonths(-6), Formato_Fecha) + "# AND Euros >= " + CDbl(txtCompras.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) + " order by DNI"
            Dim myDataAdapter As New OleDbDataAdapter(strSql, c_bd.conexion)
            Dim myDataSet As New DataSet
            myDataAdapter.Fill(myDataSet, "Cliente")
            LlamarFormularioPromo(Me.lblCompras.Text + ": " + txtCompras.Text, myDataSet, Me.lblCompras.Text)
        Else
            MsgBox("Debes introducir algún valor.", MsgBoxStyle.Information, "Error Compras")
            txtCompras.Focus()
        End If

    End Sub

    Private Sub btnOKNavidades_Click(sender As System.Object, e As System.EventArgs) Handles btnOKNavidades.Click

        Dim Cadsql As String
        ' Same query as btnOKTodos; only the title differs.
        Cadsql = cad_PromocionTodos
        Dim myDataAdapter As New OleDbDataAdapter(Cadsql, c_bd.conexion)
        Dim myDataSet As New DataSet
        myDataAdapter.Fill(myDataSet, "Cliente")
        LlamarFormularioPromo(Me.lblNavidad.Text, myDataSet, Me.lblNavidad.Text)
    End Sub

    Private Sub btnOKCumpleaños_Click(sender As System.Object, e As System.EventArgs) Handles btnOKCumpleaños.Click
        ' The dataset comes from App.DatabaseHelpers.GetDailyDataSet, and no SQL is built here.
        Dim myDataSet As DataSet = App.DatabaseHelpers.GetDailyDataSet(c_bd)
        LlamarFormularioPromo(Me.lblCumpleaños.Text, myDataSet, Me.lblCumpleaños.Text)
    End Sub
End Class
