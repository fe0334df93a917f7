' Lets the user pick an installed printer for each print category of the current terminal, and
' saves that choice through the ConexionBD object. Construction stores the connection, disco_num
' and procesador, then lanzarPrincipal sizes and colours the form and sets TipoPrograma; Load
' works out the terminal and fills the printer list. A category button sets tipo and accion and
' calls cargarImpresoraSel, which loads any saved row and sets modificacion. The model and type
' buttons then fill Modelo, TipoImp and fuente until cmdAceptar runs guardarDatos. Option Compare
' Text makes every = string comparison in this file, including those on TipoPrograma and tipo,
' ignore case.
Option Compare Text
Imports System.Drawing.Printing
Imports Utilidades
Imports Lookups

''' <summary>
''' A non-empty accion means the setup panel for one category is open, and an empty accion means the
''' category selection view is showing; cmd_Salir uses this to choose between going back and
''' closing.
''' </summary>
Public Class frm_Impresoras
    'Para las imágenes
    Dim disco_num As String = ""
    Dim procesador As String = ""
    ''' <summary>
    ''' Keeps this starting value when no StringTable entry tested in lanzarPrincipal is found in
    ''' the connection string.
    ''' </summary>
    Dim TipoPrograma As String = StringTable.String_Encriptado(5861)

    ''' <summary>
    ''' Reuses the live form and only activates it, so the arguments are used only when no form
    ''' exists or the old one was disposed. The close paths set singleInstance to Nothing, so the
    ''' next call builds a new form.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal disco As String, ByVal proc As String) As frm_Impresoras
        Get
            'Aquí definimos nuestro objeto de la clase principal (refleja nuestra ventana). 
            'Debemos ver si es la primera vez que llamamos o no a nuestro proceso/programa
            If singleInstance Is Nothing OrElse singleInstance.IsDisposed Then
                'Si es la primera vez
                singleInstance = New frm_Impresoras(_bd, disco, proc)
            Else
                'Si ya se a instanciado anteriormente, entonces mostramos la ventana y la traemos al frente para que 
                'pueda ser usada de Nuevo.
                singleInstance.Activate()
            End If
            'Retornamos la instancia de nuestra clase principal 
            Return singleInstance
        End Get
    End Property
    'Instancia de la clase principal
    Private Shared singleInstance As frm_Impresoras

    ''' <summary>
    ''' The fields must be set before lanzarPrincipal, because Colorear is created there from
    ''' bd.conexion, disco_num and procesador.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal disco As String, ByVal proc As String)
        bd = _bd
        disco_num = disco
        procesador = proc
        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' Opens its own connection and takes the disk and processor identifiers from StringTable
    ''' instead of receiving them.
    ''' </summary>
    Public Sub New()
        bd = ConexionBD.ConexionBD.AbrirConexion()
        disco_num = StringTable.String_Encriptado(5886)
        procesador = StringTable.String_Encriptado(5907)
        lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()
        Me.InitializeComponent()
        Dim redimensionador As New Redimensionar.Redimensionar
        ' Rescales the designer layout from its own size to the working area of the primary
        ' screen.
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        'Instanciamos el objeto de colores
        col = New Redimensionar.Colorear(bd.conexion, disco_num, procesador)
        col.ColorearFormulario(Me)

        'Obtenemos el tipo de programa
        If UCase(bd.conexion.ConnectionString).Contains(StringTable.String_Encriptado(858)) Then
            TipoPrograma = StringTable.String_Encriptado(899)
        ElseIf UCase(bd.conexion.ConnectionString).Contains(StringTable.String_Encriptado(928)) Then
            TipoPrograma = StringTable.String_Encriptado(975)
        ElseIf UCase(bd.conexion.ConnectionString).Contains(StringTable.String_Encriptado(986)) Then
            TipoPrograma = StringTable.String_Encriptado(986)
        End If

        CargarBandera()
    End Sub

    'Estándares
    Dim bd As ConexionBD.ConexionBD
    'Aquí agregamos nuestro objeto de colores
    Dim col As Redimensionar.Colorear

    ''' <summary>
    ''' Outside the selector program, a first press while a category panel is open only returns to
    ''' the selection view and hides cmdEliminar. A second press, with accion now empty, closes the
    ''' form.
    ''' </summary>
    Private Sub cmd_Salir_Click(sender As System.Object, e As System.EventArgs) Handles cmd_Salir.Click
        If (TipoPrograma = StringTable.String_Encriptado(986)) = True Then
            'En el programa selector no se puede seleccionar esta opcion
            singleInstance = Nothing
            Me.Close()
        Else
            If accion = "" Then
                singleInstance = Nothing
                Me.Close()
            Else
                fr_AltaImpresora.Visible = False
                frSeleccion.Visible = True
                cmdEliminar.Visible = False
                fm_boton.Visible = False
                accion = ""
            End If
        End If
    End Sub

    Private Sub cmd_Ayuda_Click(sender As System.Object, e As System.EventArgs) Handles cmdAyuda.Click
        'Comprobamos si existe el archivo
        If System.IO.File.Exists(Application.StartupPath & StringTable.String_Encriptado(43358) & LCase(Replace(lblTitulo.Text, StringTable.String_Encriptado(4697), "")) & StringTable.String_Encriptado(43375)) Then
            System.Diagnostics.Process.Start(Application.StartupPath & StringTable.String_Encriptado(43358) & LCase(Replace(lblTitulo.Text, StringTable.String_Encriptado(4697), "")) & StringTable.String_Encriptado(43375))
        Else
            ' When the file is missing, the message is built from five parts, including the file
            ' name taken from the title and the startup folder.
            Dim s(4) As String
            s(0) = StringTable.String_Encriptado(43386)
            s(1) = LCase(Replace(lblTitulo.Text, StringTable.String_Encriptado(4697), ""))
            s(2) = StringTable.String_Encriptado(43421)
            s(3) = Application.StartupPath
            s(4) = StringTable.String_Encriptado(43462)

            MsgBox(String.Concat(s), vbCritical, StringTable.String_Encriptado(43477))
        End If
    End Sub

    Private Sub frm_Impresoras_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' terminal has to be resolved here, before any category button runs cargarImpresoraSel,
        ' guardarDatos or cmdEliminar, because all of them filter on it.
        terminal = ObtenerTerminal()

        fr_AltaImpresora.Top = 20
        fr_AltaImpresora.Left = 90

        cargarImpresoras()
        Me.BackColor = col.ObtenerColor_Barras
        ' cmdYoutube is placed on top of cmdAyuda. MostrarAceptarCancelar later places fm_boton at
        ' the same spot.
        cmdYoutube.Location = cmdAyuda.Location
        If (TipoPrograma = StringTable.String_Encriptado(899)) = True Then
            cmdAyuda.Visible = True
            cmdYoutube.Visible = True
        End If
        If (TipoPrograma = StringTable.String_Encriptado(43538)) = True Then
            cmdAyuda.Visible = True
            cmdYoutube.Visible = True
        End If

        ' Stacks frHijo directly under the header and fr_botones directly under frHijo.
        frHijo.Top = fr_cabecera.Height + 0
        fr_botones.Top = fr_cabecera.Height + frHijo.Height + 0

        ' The selector program skips the selection view and opens the listados setup directly, as
        ' if cmdListados had been clicked.
        If (TipoPrograma = StringTable.String_Encriptado(986)) = True Then 'Programa selector
            cmdListados_Click(cmdListados, New System.EventArgs)
        End If
    End Sub

    Private Sub cmdYoutube_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYoutube.Click
        System.Diagnostics.Process.Start(StringTable.String_Encriptado(43565))
    End Sub

    Dim tipo As String = ""
    Dim accion As String = ""
    ''' <summary>
    ''' Modelo, TipoImp and fuente are reset before loading, so a category with no saved row starts
    ''' with model 0 and type 0.
    ''' </summary>
    Private Sub cmdTickets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTickets.Click
        frSeleccion.Visible = False
        Label2.Visible = False
        fr_AltaImpresora.Visible = True
        accion = StringTable.String_Encriptado(43652)
        tipo = StringTable.String_Encriptado(3031)
        Modelo = 0
        TipoImp = 0
        fuente = ""
        lblTitAlta.Text = StringTable.String_Encriptado(43677) & cmdTickets.Text & StringTable.String_Encriptado(3497)
        cargarImpresoraSel()
    End Sub

    Dim modificacion As Boolean = False
    Dim Modelo As Integer = 0
    Dim TipoImp As Integer = 0

    Private Sub cmdListados_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdListados.Click
        frSeleccion.Visible = False
        Label2.Visible = False
        fr_AltaImpresora.Visible = True
        accion = StringTable.String_Encriptado(43680)
        tipo = StringTable.String_Encriptado(3047)
        Modelo = 0
        TipoImp = 0
        fuente = ""
        lblTitAlta.Text = StringTable.String_Encriptado(43677) & cmdListados.Text & StringTable.String_Encriptado(3497)
        cargarImpresoraSel()
    End Sub

    Private Sub cmdEtiquetas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEtiquetas.Click
        frSeleccion.Visible = False
        fr_AltaImpresora.Visible = True
        accion = StringTable.String_Encriptado(43707)
        tipo = StringTable.String_Encriptado(43736)
        lblTitAlta.Text = StringTable.String_Encriptado(43677) & cmdEtiquetas.Text & StringTable.String_Encriptado(3497)
        cargarImpresoraSel()
    End Sub

    ''' <summary>
    ''' Rebuilt on each Load from the printers installed on this machine.
    ''' </summary>
    Private Sub cargarImpresoras()
        lb_Impresoras.Items.Clear()
        For Each impresora As String In PrinterSettings.InstalledPrinters
            'Agregar la impresora a la lista
            lb_Impresoras.Items.Add(impresora.ToString)
        Next
    End Sub


    ''' <summary>
    ''' For the categories that need a model (tipo entries 3031 and 43736), the first click only
    ''' reveals frModelo and a later click shows the Aceptar/Cancelar buttons. Other categories show
    ''' those buttons at once.
    ''' </summary>
    Private Sub lb_Impresoras_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_Impresoras.Click
        txtImpresora.Text = lb_Impresoras.SelectedItem

        If tipo = StringTable.String_Encriptado(3031) = True Or tipo = StringTable.String_Encriptado(43736) = True Then
            'Pedimos modelo e impresora
            If frModelo.Visible = False Then
                frModelo.Visible = True
            Else
                MostrarAceptarCancelar()
            End If
        Else
            MostrarAceptarCancelar()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the saved row for this tipo and terminal. When a row is found, modificacion becomes
    ''' True and guardarDatos will update. With no row, all choice buttons are turned white, the
    ''' panels are hidden and modificacion becomes False, so guardarDatos will insert.
    ''' </summary>
    Private Sub cargarImpresoraSel()
        Dim s As String = ""
        s = StringTable.String_Encriptado(43739) & tipo & StringTable.String_Encriptado(43818) & terminal & StringTable.String_Encriptado(2966)

        Dim db As DataTableReader

        db = bd.ConsultaBD_DataTableReader(s)
        If db.Read Then
            'Se parametrizó la impresora
            txtImpresora.Text = IIf(IsDBNull(db.Item(StringTable.String_Encriptado(3205))), "", db.Item(StringTable.String_Encriptado(3205)))
            If tipo = StringTable.String_Encriptado(3031) = True Or tipo = StringTable.String_Encriptado(43736) = True Then
                frModelo.Visible = True
                'Marcamos los botones del modelo de impresora
                Select Case db.Item(StringTable.String_Encriptado(16697))
                    Case 25
                        Modelo = 25
                        fuente = StringTable.String_Encriptado(39670)
                        cmdEpson.BackColor = Color.Yellow
                    Case 24
                        Modelo = 24
                        fuente = StringTable.String_Encriptado(39755)
                        cmdSamsung.BackColor = Color.Yellow
                    Case 1
                        Modelo = 1
                        fuente = ""
                        cmdOtros.BackColor = Color.Yellow
                End Select
                frTipo.Visible = True
                ' The stored flag is the inverse of TipoImp. True means TipoImp 0 (cmdTermica),
                ' and guardarDatos writes 1 when TipoImp is 0, so the value round-trips.
                If db.Item(StringTable.String_Encriptado(42408)) = True Then
                    TipoImp = 0
                    cmdTermica.BackColor = Color.Yellow
                    cmdMatricial.BackColor = Color.White
                Else
                    TipoImp = 1
                    cmdTermica.BackColor = Color.White
                    cmdMatricial.BackColor = Color.Yellow
                End If
            Else
                frModelo.Visible = False
                frTipo.Visible = False
            End If

            cmdEliminar.Visible = True
            modificacion = True
        Else
            txtImpresora.Text = ""
            cmdEpson.BackColor = Color.White
            cmdSamsung.BackColor = Color.White
            cmdOtros.BackColor = Color.White
            cmdTermica.BackColor = Color.White
            cmdMatricial.BackColor = Color.White
            frTipo.Visible = False
            frModelo.Visible = False
            cmdEliminar.Visible = False
            modificacion = False
        End If
    End Sub

    ''' <summary>
    ''' Looks up the terminal by the text of disco_num followed directly by procesador. Returns the
    ''' first row's column, or "" when there is no row or the value is null.
    ''' </summary>
    Public Function ObtenerTerminal() As String
        Dim db As DataTableReader
        db = bd.ConsultaBD_DataTableReader(StringTable.String_Encriptado(2841) & disco_num & procesador & StringTable.String_Encriptado(2966))

        If db.Read Then
            Return IIf(IsDBNull(db.Item(StringTable.String_Encriptado(2969))), "", db.Item(StringTable.String_Encriptado(2969)))
        End If
        Return ""
    End Function

    Dim terminal As String = ""

    ''' <summary>
    ''' Unlike cmd_Salir, Cancelar outside the selector program always goes back to the selection
    ''' view and never closes the form.
    ''' </summary>
    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        If TipoPrograma = StringTable.String_Encriptado(986) = True Then
            'En el programa selector no se puede seleccionar esta opcion
            singleInstance = Nothing
            Me.Close()
        Else
            fr_AltaImpresora.Visible = False
            frSeleccion.Visible = True
            fm_boton.Visible = False
            accion = ""
        End If
    End Sub

    ''' <summary>
    ''' The data is saved before the view changes. In the selector program the form closes right
    ''' after saving.
    ''' </summary>
    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        guardarDatos()
        If TipoPrograma = StringTable.String_Encriptado(986) = True Then
            'En el programa selector no se puede seleccionar esta opcion
            singleInstance = Nothing
            Me.Close()
        Else
            fr_AltaImpresora.Visible = False
            frSeleccion.Visible = True
            fm_boton.Visible = False
            accion = ""
        End If
    End Sub

    Dim fuente As String = ""

    ''' <summary>
    ''' Builds one list of column and value pairs, each ended by entry 209. Single quotes in the
    ''' printer name are doubled so the name can sit inside a quoted value.
    ''' </summary>
    Private Sub guardarDatos()
        Dim s As String = ""
        s &= StringTable.String_Encriptado(3585) & Replace(txtImpresora.Text, "'", "''") & StringTable.String_Encriptado(209)
        s &= StringTable.String_Encriptado(3606) & terminal & StringTable.String_Encriptado(209)
        s &= StringTable.String_Encriptado(3625) & tipo & StringTable.String_Encriptado(209)
        s &= StringTable.String_Encriptado(3636) & Modelo & StringTable.String_Encriptado(209)
        ' TipoImp 0 is stored as 1 and TipoImp 1 as 0, matching how cargarImpresoraSel reads the
        ' flag back.
        s &= StringTable.String_Encriptado(3651) & IIf(TipoImp = 0, 1, 0) & StringTable.String_Encriptado(209)
        s &= StringTable.String_Encriptado(43853) & fuente & StringTable.String_Encriptado(209)
        s += StringTable.String_Encriptado(3685)

        ' The choice between insert and update follows modificacion from the last
        ' cargarImpresoraSel. The update is limited to this terminal and tipo.
        If modificacion = False Then
            bd.Insert_BD_Local(StringTable.String_Encriptado(2084), s, "")
        Else
            bd.Update_BD_Local(StringTable.String_Encriptado(2084), s, StringTable.String_Encriptado(43868) & terminal & StringTable.String_Encriptado(3556) & tipo & StringTable.String_Encriptado(2966))
        End If

        'Qué programa de impresion van a utilizar
        bd.GrabacionBD(StringTable.String_Encriptado(3720) & terminal & StringTable.String_Encriptado(4028) & tipo & StringTable.String_Encriptado(2966))

    End Sub

    ''' <summary>
    ''' Each model button sets Modelo and fuente together, highlights only itself, and reveals the
    ''' type panel.
    ''' </summary>
    Private Sub cmdEpson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEpson.Click
        Modelo = 25
        fuente = StringTable.String_Encriptado(39670)
        cmdEpson.BackColor = Color.Yellow
        cmdSamsung.BackColor = Color.White
        cmdOtros.BackColor = Color.White
        'Pasamos a Segunda petición
        frTipo.Visible = True
        MostrarAceptarCancelar()
    End Sub

    Private Sub cmdSamsung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSamsung.Click
        Modelo = 24
        fuente = StringTable.String_Encriptado(39755)
        cmdEpson.BackColor = Color.White
        cmdSamsung.BackColor = Color.Yellow
        cmdOtros.BackColor = Color.White
        'Pasamos a Segunda petición
        frTipo.Visible = True
        MostrarAceptarCancelar()
    End Sub

    Private Sub cmdOtros_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOtros.Click
        Modelo = 1  'Otros
        fuente = ""
        cmdEpson.BackColor = Color.White
        cmdSamsung.BackColor = Color.White
        cmdOtros.BackColor = Color.Yellow
        'Pasamos a Segunda petición
        frTipo.Visible = True
        MostrarAceptarCancelar()
    End Sub

    ''' <summary>
    ''' fm_boton takes the position of cmdYoutube, which Load had moved onto cmdAyuda.
    ''' </summary>
    Private Sub MostrarAceptarCancelar()
        fm_boton.Left = cmdYoutube.Left
        fm_boton.Top = cmdYoutube.Top
        fm_boton.Visible = True
    End Sub

    ''' <summary>
    ''' TipoImp 0 is the cmdTermica choice; cmdMatricial sets 1.
    ''' </summary>
    Private Sub cmdTermica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTermica.Click
        TipoImp = 0
        cmdTermica.BackColor = Color.Yellow
        cmdMatricial.BackColor = Color.White
        MostrarAceptarCancelar()
    End Sub

    Private Sub cmdMatricial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMatricial.Click
        TipoImp = 1
        cmdTermica.BackColor = Color.White
        cmdMatricial.BackColor = Color.Yellow
        MostrarAceptarCancelar()
    End Sub

    Private Sub cmdEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEliminar.Click
        Dim cadena As String = ""
        ' Picks the category wording for the confirmation text. A tipo outside the three cases
        ' leaves cadena empty.
        Select Case tipo
            Case StringTable.String_Encriptado(3031)
                cadena = StringTable.String_Encriptado(43889)
            Case StringTable.String_Encriptado(3047)
                cadena = StringTable.String_Encriptado(3050)
            Case StringTable.String_Encriptado(43736)
                cadena = StringTable.String_Encriptado(43904)
        End Select

        Dim resul As MsgBoxResult = MsgBox(StringTable.String_Encriptado(43923) & cadena & StringTable.String_Encriptado(43992), vbQuestion + vbYesNo, StringTable.String_Encriptado(44029))
        If resul = vbYes Then
            ' Deletes only the row for this terminal and tipo. Reloading afterwards finds no row,
            ' so the panel returns to its empty state and cmdEliminar is hidden.
            bd.Delete_BD_Local(StringTable.String_Encriptado(2084), StringTable.String_Encriptado(3531) & terminal & StringTable.String_Encriptado(3556) & tipo & StringTable.String_Encriptado(2966))
            cargarImpresoraSel()
        End If
    End Sub
End Class
