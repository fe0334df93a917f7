''' <summary>
''' What the cash-drawer and paper-cut screen uses and no file holds: the controls its designer
''' creates, how the settings screen opens it, the handlers of its buttons, options and sequence
''' boxes, and sending and saving a drawer sequence.
''' </summary>
Partial Public Class frm_ConfCajetin

    ''' <summary>
    ''' WithEvents lets the Handles clauses in this class bind to these designer controls. The
    ''' grid_Otras handler fills TextBox11 to 15 for serial ports, 16 to 20 for parallel ports and
    ''' 29 to 33 for USB. TextBox34 to 38 hold the paper-cut sequence, and CargarConfiguracion
    ''' compares the stored sequence with the other groups to find which panel to highlight.
    ''' </summary>
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents gridCortePapel As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents fr_OtrasSecuencias As System.Windows.Forms.Panel
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents grid_Otras As System.Windows.Forms.DataGridView
    Friend WithEvents Marca As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Modelo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Secuencia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents cmdOtras_3 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents TextBox33 As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cmdOtras_2 As System.Windows.Forms.Button
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdOtras As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents opt_CajonSinImp As System.Windows.Forms.RadioButton
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Panel_SinImp As System.Windows.Forms.Panel
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents txtPuerto As System.Windows.Forms.TextBox
    Friend WithEvents txtComando As System.Windows.Forms.TextBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
    Friend WithEvents Panel11 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Shared across the class, so every call to Instance sees the same form; cmd_Salir_Click
    ''' clears it, and Instance replaces it once the form is disposed.
    ''' </summary>
    Private Shared singleInstance As frm_ConfCajetin
    Private ut As Utilidades.Utilidades1
    Private col As Redimensionar.Colorear
    ''' <summary>
    ''' Holds the raw stored sequence last read by CargarConfiguracion; it stays empty until a row
    ''' for the terminal has been read.
    ''' </summary>
    Private impresora As String = ""

    ''' <summary>
    ''' When a live form already exists, it is activated and returned, and the _bd and _ut given
    ''' here are ignored, so callers get the connection and utilities of the first creation.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1) As frm_ConfCajetin
        Get
            If singleInstance Is Nothing OrElse singleInstance.IsDisposed Then
                singleInstance = New frm_ConfCajetin(_bd, _ut)
            Else
                singleInstance.Activate()
            End If
            Return singleInstance
        End Get
    End Property

    ''' <summary>
    ''' The terminal is the disk number and processor joined, as the other printing screens name
    ''' it; its stored drawer and cut settings are shown once the form is built.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        ' bd, ut and terminal must be set before the loaders below, because the colouring object
        ' and every query read them.
        bd = _bd
        ut = _ut
        terminal = ut.disco_num & ut.proc
        InitializeComponent()
        col = New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        col.ColorearFormulario(Me)
        ' The two colours are read before any loader runs, because CargarConfiguracion paints
        ' every panel with ColorNieto and the matching one with ColorFoco.
        ColorNieto = col.ObtenercolorNieto
        ColorFoco = col.ObtenerColor_Foco
        ' The grid is filled first, then the stored drawer settings, then the stored cut settings;
        ' each loader reads from the database on its own.
        CargarOtrasSecuenciasCorte()
        CargarConfiguracion()
        CargarConfiguracionCorte()
    End Sub

    ''' <summary>
    ''' Sends a sequence of character codes (decimal numbers; empty parts are left out) to the
    ''' drawer through the port given, or the port chosen on the screen when none is given. The
    ''' drawer behind the port is a device: the printer stand-in (stubs/ImpresoraTickets) takes
    ''' what would reach it.
    ''' </summary>
    Private Sub AperturaPuerto(ByVal puertoEnvio As String, ByVal ParamArray codigos() As String)
        ' Each non-blank code becomes one character through Val and Chr, so "27", "", "112", " ",
        ' "0" gives three characters with codes 27, 112 and 0; Val stops at the first non-numeric
        ' character, so "27x" also gives 27.
        Dim secuencia As String = ""
        For Each codigo As String In codigos
            If Trim(codigo).Length > 0 Then secuencia &= Chr(CInt(Val(codigo)))
        Next
        ' Nothing is written when every code is blank. An empty port argument falls back to the
        ' port chosen on the screen, which is how the cut handlers reach a port.
        If secuencia.Length > 0 Then ImpresoraTickets.Dispositivo.Escribir(If(puertoEnvio.Length > 0, puertoEnvio, puerto), secuencia)
    End Sub

    ''' <summary>
    ''' Stores the drawer sequence for this terminal: the port as CargarConfiguracion reads it
    ''' (Com1 ... Com4, LPT1, LPT2, USB) in datos_extra and the sequence in impresora.
    ''' </summary>
    Private Sub GuardarConfiguracion(ByVal secuencia As String)
        ' puerto comes from opt_Puerto_CheckedChanged in upper case, so "COM3" is stored as "Com3"
        ' to match the Case labels in CargarConfiguracion; "LPT1" and "USB" pass through
        ' unchanged.
        Dim datosExtra As String = Replace(puerto, "COM", "Com")
        ' OleDb binds the ? placeholders by position, not by name, so the parameters are added in
        ' the order of the placeholders, and the INSERT below lists its columns in that same order
        ' to reuse them.
        Using cmd As New OleDb.OleDbCommand("UPDATE terminales SET datos_extra = ?, impresora = ? WHERE id_terminal = ?", bd.conexion)
            cmd.Parameters.AddWithValue("datos_extra", datosExtra)
            cmd.Parameters.AddWithValue("impresora", secuencia)
            cmd.Parameters.AddWithValue("id_terminal", terminal)
            ' ExecuteNonQuery returns the rows changed; zero means the terminal has no row yet, so
            ' one is inserted with the same values.
            If cmd.ExecuteNonQuery() = 0 Then
                cmd.CommandText = "INSERT INTO terminales (datos_extra, impresora, id_terminal) VALUES (?, ?, ?)"
                cmd.ExecuteNonQuery()
            End If
        End Using
        ' Reloading repaints the panels, so the highlight follows the value just saved.
        CargarConfiguracion()
    End Sub

    ''' <summary>
    ''' Sends the boxes' codes to the chosen port and stores them joined by "|", the separator
    ''' CargarConfiguracion splits on and uses to rebuild each preset; for example, boxes "27",
    ''' "112", "0", "", "" are stored as "27|112|0||".
    ''' </summary>
    Private Sub EstablecerSecuencia(ByVal ParamArray cajas() As TextBox)
        Dim codigos(cajas.Length - 1) As String
        For i As Integer = 0 To cajas.Length - 1
            codigos(i) = cajas(i).Text
        Next
        AperturaPuerto(puerto, codigos)
        GuardarConfiguracion(String.Join("|", codigos))
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        EstablecerSecuencia(TextBox1, TextBox2, TextBox3, TextBox4, TextBox5)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        EstablecerSecuencia(TextBox16, TextBox17, TextBox18, TextBox19, TextBox20)
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' Stores an empty sequence with the current port. On reload, an empty sequence under USB,
        ' or under a port CargarConfiguracion does not recognise, highlights Panel8.
        GuardarConfiguracion("")
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        EstablecerSecuencia(TextBox41, TextBox42, TextBox43, TextBox44, TextBox45)
    End Sub

    Private Sub opt_Puerto_CheckedChanged(sender As Object, e As EventArgs) Handles opt_Com1.CheckedChanged, opt_Com2.CheckedChanged, opt_Com3.CheckedChanged, opt_Com4.CheckedChanged, opt_LPT1.CheckedChanged, opt_LPT2.CheckedChanged, opt_USB.CheckedChanged
        ' The cast assumes every handled sender is a RadioButton, which the Handles list
        ' guarantees.
        Dim opcion As RadioButton = sender
        ' "opt_" is four characters, so Substring(4) keeps the port part of the name: opt_Com2
        ' gives "COM2" and opt_LPT1 gives "LPT1". The option being unchecked also raises the
        ' event, and the Checked test keeps it from overwriting puerto.
        If opcion.Checked Then puerto = UCase(opcion.Name.Substring(4))
    End Sub

    Private Sub Secuencia_GotFocus(sender As Object, e As EventArgs) Handles TextBox1.GotFocus, TextBox2.GotFocus, TextBox3.GotFocus, TextBox4.GotFocus, TextBox5.GotFocus, TextBox16.GotFocus, TextBox41.GotFocus, TextBox42.GotFocus, TextBox43.GotFocus, TextBox44.GotFocus, TextBox45.GotFocus
        ' The focus colour is read from the colouring object on each event, rather than from the
        ' ColorFoco field set in the constructor.
        CType(sender, TextBox).BackColor = col.ObtenerColor_Foco
    End Sub

    Private Sub Secuencia_LostFocus(sender As Object, e As EventArgs) Handles TextBox1.LostFocus, TextBox2.LostFocus, TextBox3.LostFocus, TextBox4.LostFocus, TextBox5.LostFocus, TextBox16.LostFocus, TextBox41.LostFocus, TextBox42.LostFocus, TextBox43.LostFocus, TextBox44.LostFocus, TextBox45.LostFocus
        CType(sender, TextBox).BackColor = col.ObtenercolorTextBox
    End Sub

    Private Sub Secuencia_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress, TextBox16.KeyPress, TextBox41.KeyPress, TextBox42.KeyPress, TextBox43.KeyPress, TextBox44.KeyPress, TextBox45.KeyPress
        ' A new Comprobaciones object is created for each key press, and the typed character is
        ' replaced by whatever textoSoloNumeros returns for it.
        Dim comprobar As New Comprobaciones
        e.KeyChar = comprobar.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub cmdAyuda_Click(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        ' If the help file is not beside the executable, nothing happens.
        If IO.File.Exists(Application.StartupPath & "\ivayudacajetin.pdf") Then
            ' Process.Start hands the path to the shell, so the PDF opens in whatever program is
            ' associated with that file type.
            Process.Start(Application.StartupPath & "\ivayudacajetin.pdf")
        End If
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Clearing the shared reference before closing makes the next Instance call build a new
        ' form instead of activating one that is being closed.
        singleInstance = Nothing
        Me.Close()
    End Sub

End Class
