' Configures three automatic-send sections, named Cumple, Citas and Bonos in the code, and stores
' them in the database through the ConexionBD object. Each section has an on/off checkbox and a
' combo of choices. A constructor takes or opens the connection, scales and colours the form,
' picks the environment label from the connection string and shows a logo. On Load the three
' combos are bound first, and then the stored rows are read into the controls. Accepting deletes
' the stored rows and writes fresh ones from the controls, while forms obtained through the shared
' Instance property are reused until closing clears it.
Imports CodeLookup

Public Class frmConfEnvioAuto
    Friend PrimaryConnection As OleDb.OleDbConnection
    Friend SecondaryConnection As OleDb.OleDbConnection
    Friend ReportTitle As String
    Friend ReportFooter As String
    Friend OriginalWidth As Double
    Friend OriginalHeight As Double
    Friend StatusText As String
    Friend HelpText As String
    Friend HeaderColor As Color
    Friend AccentColor As Color

    Dim pantallaRedim As Redimensionar.Redimensionar
    Dim pantallaColor As Redimensionar.Colorear
    Private ut As Utilidades.Utilidades1
    Friend RetryCount As Integer = 2
    Friend DefaultLanguage As String
    ''' <summary>
    ''' Default environment label; each constructor may replace it from the connection string.
    ''' </summary>
    Private entorno As String = StringTable2.GetString(105639)
    Shared instancia As frmConfEnvioAuto
    ''' <summary>
    ''' Creates the form on first use; while one exists it is brought to the front and returned, and
    ''' the _bd and _ut arguments of that call are ignored.
    ''' </summary>
    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1) As frmConfEnvioAuto
        Get
            If instancia Is Nothing Then
                instancia = New frmConfEnvioAuto(_bd, _ut)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property
    Dim bd As ConexionBD.ConexionBD

    ''' <summary>
    ''' Reuses a caller's connection and utilities; the parameterless overload below runs the same
    ''' steps but opens its own.
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1)
        bd = _bd
        ut = _ut
        ' Así funciona, no lo toque.
        InitializeComponent()


        'Redimensionar.
        Dim pantalla As Redimensionar.Redimensionar = New Redimensionar.Redimensionar
        ' Scales the controls from the form's designed width and height to the primary screen's
        ' working area, so it must follow InitializeComponent, which creates those controls.
        pantalla.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        Dim pantInter As Redimensionar.Colorear
        pantInter = New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        pantInter.ColorearFormulario(Me)

        ' The connection string is upper-cased before the search, so a marker matches only if it
        ' has no lower-case letters; the first marker found wins, and with neither the default
        ' label stays.
        If UCase(bd.conexion.ConnectionString).Contains(StringTable2.GetString(105664)) Then
            entorno = StringTable2.GetString(105705)
        ElseIf UCase(bd.conexion.ConnectionString).Contains(StringTable2.GetString(105734)) Then
            entorno = StringTable2.GetString(107289)
        End If
        cmostrarlogo()
    End Sub

    ''' <summary>
    ''' Opens its own connection and builds a Utilidades1 from it and the startup path, for when no
    ''' caller supplies them.
    ''' </summary>
    Public Sub New()
        bd = ConexionBD.ConexionBD.AbrirConexion()
        ut = New Utilidades.Utilidades1(bd.conexion, StringTable2.GetString(107300), StringTable2.GetString(107321), StringTable2.GetString(107342), Application.StartupPath)
        ' Así funciona, no lo toque.
        InitializeComponent()


        'Redimensionar.
        Dim pantalla As Redimensionar.Redimensionar = New Redimensionar.Redimensionar
        pantalla.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        Dim pantInter As Redimensionar.Colorear
        pantInter = New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        pantInter.ColorearFormulario(Me)

        If UCase(bd.conexion.ConnectionString).Contains(StringTable2.GetString(105664)) Then
            entorno = StringTable2.GetString(105705)
        ElseIf UCase(bd.conexion.ConnectionString).Contains(StringTable2.GetString(105734)) Then
            entorno = StringTable2.GetString(107289)
        End If
        cmostrarlogo()
    End Sub
    ''' <summary>
    ''' Shows the client logo in Bandera: it is hidden first, and only a found file that loads into
    ''' an image makes it visible again.
    ''' </summary>
    Private Sub cmostrarlogo()
        ' Any failure in the query, read or load just moves on to the next statement, leaving the
        ' logo hidden, until On Error GoTo 0 below restores normal error handling.
        On Error Resume Next
        Bandera.Image = Nothing
        Bandera.Visible = False
        Dim consulta = StringTable2.GetString(105816)

        ' The client filter is added only when idCliente is above -1, and the store filter only
        ' inside it, so idCliente 3 with tienda -1 filters by client alone and idCliente -1
        ' ignores tienda entirely.
        If bd.idCliente > -1 Then
            consulta &= StringTable2.GetString(105873) & bd.idCliente
            If bd.tienda > -1 Then
                consulta &= StringTable2.GetString(963) & bd.tienda
            End If
        End If

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        ' Only the first returned row is used.
        If dr.Read Then
            ' The image path is the startup folder, a fixed segment and the file name taken from
            ' the row.
            If IO.File.Exists(Application.StartupPath & StringTable2.GetString(105908) & dr(StringTable2.GetString(105941))) Then
                Bandera.Load(Application.StartupPath & StringTable2.GetString(105908) & dr(StringTable2.GetString(105941)))
                Bandera.Visible = Bandera.Image IsNot Nothing
            End If

        End If
        On Error GoTo 0
    End Sub
    Private Sub FrmEdicionMasivaCampanas1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The combos must be bound before CargarDatos sets their SelectedValue, or the stored
        ' values would find no item to select.
        cargarCombos()
        CargarDatos()
    End Sub
    ''' <summary>
    ''' Builds three lookup tables with the same three code and text rows, one per combo; separate
    ''' tables keep each combo's selection independent, because combos bound to the same table in
    ''' the same BindingContext share one current position.
    ''' </summary>
    Sub cargarCombos()
        Dim dTable = New DataTable(StringTable2.GetString(110849))
        Dim columnaNombre As DataColumn = dTable.Columns.Add(StringTable2.GetString(110860))
        Dim columnaPrecio As DataColumn = dTable.Columns.Add(StringTable2.GetString(110873))
        Dim fila As DataRow

        fila = dTable.NewRow
        fila.Item(StringTable2.GetString(110860)) = StringTable2.GetString(106954)
        fila.Item(StringTable2.GetString(110873)) = StringTable2.GetString(110896)
        dTable.Rows.Add(fila)

        fila = dTable.NewRow
        fila.Item(StringTable2.GetString(110860)) = StringTable2.GetString(110921)
        fila.Item(StringTable2.GetString(110873)) = StringTable2.GetString(110924)
        dTable.Rows.Add(fila)

        fila = dTable.NewRow
        fila.Item(StringTable2.GetString(110860)) = StringTable2.GetString(110949)
        fila.Item(StringTable2.GetString(110873)) = StringTable2.GetString(110952)
        dTable.Rows.Add(fila)
        ' The first column is the stored value and the second is what the user sees.
        cmbCitas.DataSource = dTable
        cmbCitas.ValueMember = StringTable2.GetString(110860)
        cmbCitas.DisplayMember = StringTable2.GetString(110873)

        Dim dTable2 = New DataTable(StringTable2.GetString(110981))
        dTable2.Columns.Add(StringTable2.GetString(110860))
        Dim columnaPrecio2 As DataColumn = dTable2.Columns.Add(StringTable2.GetString(110873))
        Dim fila2 As DataRow

        fila2 = dTable2.NewRow
        fila2.Item(StringTable2.GetString(110860)) = StringTable2.GetString(106954)
        fila2.Item(StringTable2.GetString(110873)) = StringTable2.GetString(110896)
        dTable2.Rows.Add(fila2)

        fila2 = dTable2.NewRow
        fila2.Item(StringTable2.GetString(110860)) = StringTable2.GetString(110921)
        fila2.Item(StringTable2.GetString(110873)) = StringTable2.GetString(110924)
        dTable2.Rows.Add(fila2)

        fila2 = dTable2.NewRow
        fila2.Item(StringTable2.GetString(110860)) = StringTable2.GetString(110949)
        fila2.Item(StringTable2.GetString(110873)) = StringTable2.GetString(110952)
        dTable2.Rows.Add(fila2)
        cmbBonos.DataSource = dTable2
        cmbBonos.ValueMember = StringTable2.GetString(110860)
        cmbBonos.DisplayMember = StringTable2.GetString(110873)

        Dim dTable3 = New DataTable(StringTable2.GetString(110994))
        Dim columnaCodigo As DataColumn = dTable3.Columns.Add(StringTable2.GetString(110860))
        Dim columnaNombre3 As DataColumn = dTable3.Columns.Add(StringTable2.GetString(110873))
        Dim fila3 As DataRow

        fila3 = dTable3.NewRow
        fila3.Item(StringTable2.GetString(110860)) = StringTable2.GetString(106954)
        fila3.Item(StringTable2.GetString(110873)) = StringTable2.GetString(110896)
        dTable3.Rows.Add(fila3)

        fila3 = dTable3.NewRow
        fila3.Item(StringTable2.GetString(110860)) = StringTable2.GetString(110921)
        fila3.Item(StringTable2.GetString(110873)) = StringTable2.GetString(110924)
        dTable3.Rows.Add(fila3)

        fila3 = dTable3.NewRow
        fila3.Item(StringTable2.GetString(110860)) = StringTable2.GetString(110949)
        fila3.Item(StringTable2.GetString(110873)) = StringTable2.GetString(110952)
        dTable3.Rows.Add(fila3)
        cmbCumple_Envios.DataSource = dTable3
        cmbCumple_Envios.ValueMember = StringTable2.GetString(110860)
        cmbCumple_Envios.DisplayMember = StringTable2.GetString(110873)

    End Sub
    ''' <summary>
    ''' Reads the stored configuration rows and sets each section's checkbox and combo; a row
    ''' matching no section is ignored, and a later row for the same section overwrites an earlier
    ''' one.
    ''' </summary>
    Sub CargarDatos()

        Dim cadena As String = StringTable2.GetString(111007)

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(cadena)

        While dr.Read

            ' The Cumple test reads one column and the Citas and Bonos tests read another; the
            ' first test that matches picks the section.
            If dr.Item(StringTable2.GetString(111128)) = StringTable2.GetString(111141) Then
                ' The checkbox is ticked only when the flag column equals one fixed value; any
                ' other value unticks it.
                If dr.Item(StringTable2.GetString(988)) = StringTable2.GetString(100831) Then
                    chkCumple.Checked = True
                Else
                    chkCumple.Checked = False
                End If
                ' Null columns fall back to an empty text here and to a SelectedValue of 0 on the
                ' next line.
                cmbCumple.Text = IIf(IsDBNull(dr.Item(StringTable2.GetString(111170))), "", dr.Item(StringTable2.GetString(111170)))
                cmbCumple_Envios.SelectedValue = IIf(IsDBNull(dr.Item(StringTable2.GetString(213))), 0, dr.Item(StringTable2.GetString(213)))

            ElseIf dr.Item(StringTable2.GetString(111181)) = StringTable2.GetString(111194) Then
                If dr.Item(StringTable2.GetString(988)) = StringTable2.GetString(100831) Then
                    chkCitas.Checked = True
                Else
                    chkCitas.Checked = False
                End If
                cmbCitas.SelectedValue = IIf(IsDBNull(dr.Item(StringTable2.GetString(213))), 0, dr.Item(StringTable2.GetString(213)))

            ElseIf dr.Item(StringTable2.GetString(111181)) = StringTable2.GetString(111221) Then
                If dr.Item(StringTable2.GetString(988)) = StringTable2.GetString(100831) Then
                    chkBonos.Checked = True
                Else
                    chkBonos.Checked = False
                End If
                cmbBonos.SelectedValue = IIf(IsDBNull(dr.Item(StringTable2.GetString(213))), 0, dr.Item(StringTable2.GetString(213)))
            End If


        End While
        ' Closing the reader releases it once every row has been applied.
        dr.Close()
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Clearing the shared field makes the next Instance call build a new form instead of
        ' returning this closed one; FormClosing below does the same for any other way of closing.
        instancia = Nothing
        Me.Close()

    End Sub

    Private Sub FrmEdicionMasivaCampanas1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        instancia = Nothing
    End Sub

    Private Sub cmdAceptarSeccion_Click(sender As Object, e As EventArgs) Handles cmdAceptarSeccion.Click
        guardarDatos()
    End Sub
    ''' <summary>
    ''' Rewrites all stored settings from the controls in a fixed order: the delete, then for each
    ''' section an insert and a further fixed statement. Each insert takes its flag value from the
    ''' checkbox and adds the combo's SelectedValue into the text. The Cumple text has its single
    ''' quotes doubled so it stays inside its SQL string literal.
    ''' </summary>
    Sub guardarDatos()

        'Borramos todas las anteriores--> 
        bd.GrabacionBD(StringTable2.GetString(111248))

        'Cumple
        bd.GrabacionBD(StringTable2.GetString(111365) & IIf(chkCumple.Checked, StringTable2.GetString(100831), StringTable2.GetString(111537)) & StringTable2.GetString(111542) & cmbCumple_Envios.SelectedValue & StringTable2.GetString(111547) & cmbCumple.Text.Replace("'", "''") & StringTable2.GetString(111552))
        bd.GrabacionBD(StringTable2.GetString(111557))

        'Citas
        bd.GrabacionBD(StringTable2.GetString(111672) & IIf(chkCitas.Checked, StringTable2.GetString(100831), StringTable2.GetString(111537)) & StringTable2.GetString(111542) & cmbCitas.SelectedValue & StringTable2.GetString(111828))
        bd.GrabacionBD(StringTable2.GetString(111831))
        'Bonos
        bd.GrabacionBD(StringTable2.GetString(111946) & IIf(chkBonos.Checked, StringTable2.GetString(100831), StringTable2.GetString(111537)) & StringTable2.GetString(111542) & cmbBonos.SelectedValue & StringTable2.GetString(111828))

        bd.GrabacionBD(StringTable2.GetString(112102))
        ' Unless chkNoRecordar is ticked, a date one day ahead is stored in the current culture's
        ' short date format; run on the 10th of a month, it writes the 11th.
        If chkNoRecordar.Checked = False Then
            bd.GrabacionBD(StringTable2.GetString(112227) & DateTime.Now.AddDays(1).ToShortDateString & StringTable2.GetString(111552))
        End If
        ' The saved label appears only after every statement above has been sent.
        lblGuardado.Visible = True
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    End Sub

End Class
