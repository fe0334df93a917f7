' A Windows Forms window for listing, adding, editing and deleting the text templates kept in the
' plantillas table. Callers get one shared window through Instance. The constructor builds,
' resizes and colours the controls, and Load then fills the grid. Clicking a grid row copies that
' row into the text boxes. Typing then swaps the button panel for the confirm panel, and
' cmdAceptar deletes, inserts or updates depending on lblEliminar and numPlantilla. When opened
' with desdeSeleccion, a saved template's text is handed back in _selectedText with DialogResult
' OK.
Imports System.Data.OleDb
Imports Utilidades
Imports Redimensionar
Imports Clientes
Imports PanelTactil

Public Class frmPlantillas
    Dim valorVentanaX As Double
    Dim valorVentanaY As Double
    Dim valorControlY As String
    Dim desdeSeleccion As Boolean = False
    Dim oUtilidades As Utilidades1
    Dim MiRedimension As New Redimensionar.Redimensionar
    Dim Mi_Colorear As Colorear


    Private Shared instancia As frmPlantillas

    ''' <summary>
    ''' Reuses the open window and brings it to the front, so the arguments only matter when no
    ''' window exists yet or the last one was disposed.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal desdeSeleccion As Boolean) As frmPlantillas
        Get
            If instancia Is Nothing OrElse instancia.IsDisposed Then
                instancia = New frmPlantillas(_bd, _ut, desdeSeleccion)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

    ''' <summary>
    ''' bd and oUtilidades must be set before lanzarPrincipal runs, because the colouring there
    ''' reads bd.conexion and fields of oUtilidades.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal desdeSeleccion As Boolean)
        bd = _bd
        oUtilidades = _ut
        Me.desdeSeleccion = desdeSeleccion
        lanzarPrincipal()
    End Sub
    Public Sub lanzarPrincipal()
        InitializeComponent()
        Dim oRedimension As New Redimensionar.Redimensionar
        oRedimension.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        Mi_Colorear = New Colorear(bd.conexion, oUtilidades.disco_num, oUtilidades.proc)
        Mi_Colorear.ColorearFormulario(Me)
        App.DatabaseHelpers.AlternateColor = Mi_Colorear.Obtenercolorletra
        App.DatabaseHelpers.HighlightColor = cmd_Salir.FlatAppearance.BorderColor

    End Sub

    Private bd As ConexionBD.ConexionBD
    Dim idEdicion As String = ""
    ''' <summary>
    ''' -1 means no template is selected: cmdAceptar then inserts a new row, and cmdEliminar refuses
    ''' to continue.
    ''' </summary>
    Dim numPlantilla As Long = (-1)
    ''' <summary>
    ''' True only once a grid row has been loaded, so the TextChanged handlers switch to the confirm
    ''' panel only for edits the user makes.
    ''' </summary>
    Dim edicion As Boolean = False
    Friend _selectedText As String = ""

    Private Sub frmPlantillas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        App.DatabaseHelpers.BindTableToGrid(bd.conexion, Me.gridPlantillas)


        cargarTitulo()
        App.DatabaseHelpers.ResetPanel(Me.Frame4)

    End Sub

    Private Sub cargarTitulo()
        ' Takes the idioma of template number 1 as the language for every new insert. If that row
        ' is missing or its idioma is null, idEdicion stays "".
        Dim auxReader As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT * FROM plantillas WHERE numero=1")
        If auxReader.Read = True Then
            Me.idEdicion = IIf(IsDBNull(auxReader("idioma")), "", auxReader("idioma"))
        End If
    End Sub
    Private Sub cmd_Salir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        If desdeSeleccion Then
            Me.DialogResult = DialogResult.Cancel
        End If
        ' Clearing the shared reference makes the next Instance call build a fresh window.
        instancia = Nothing
        Me.Close()
    End Sub

    Private Sub cmd_Ayuda_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd_Ayuda.Click

        ' The manual's file name is the title in lower case with its spaces removed, so a title of
        ' "Mis Plantillas" opens manuales\misplantillas.pdf. Nothing happens if that file is
        ' absent.
        If IO.File.Exists(Application.StartupPath & "\manuales\" & LCase(Replace(lblTitulo.Text, " ", "")) & ".pdf") Then


            Dim NewProcess As System.Diagnostics.Process
            NewProcess = System.Diagnostics.Process.Start(Application.StartupPath & "\manuales\" & LCase(Replace(Me.lblTitulo.Text, " ", "")) & ".pdf")


        End If
    End Sub
    Private Sub gridPlantillas_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles gridPlantillas.CellClick
        If e.RowIndex > -1 Then
            ' edicion is switched off while the boxes are filled, so the TextChanged events this
            ' raises do not open the confirm panel. It is switched back on afterwards.
            edicion = False
            txtNombre.Text = gridPlantillas.Rows(e.RowIndex).Cells("nombre").Value
            txtTexto.Text = gridPlantillas.Rows(e.RowIndex).Cells("texto").Value
            numPlantilla = gridPlantillas.Rows(e.RowIndex).Cells("numero").Value
            edicion = True
        End If
    End Sub


    Private Sub cmdNuevo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNuevo.Click
        lblEliminar.Visible = False
        inicializarEdicion()
        formularioEdicion()
    End Sub
    Private Sub inicializarEdicion()
        txtNombre.Text = ""
        txtTexto.Text = ""
        numPlantilla = (-1)
        txtNombre.Focus()
    End Sub
    Private Sub formularioEdicion()
        'Ponemos los botones ocultos
        frModificar.Location = fr_botones.Location
        ' The confirm panel takes the place of the normal buttons, so only one of the two panels
        ' shows at a time.
        fr_botones.Visible = False
        frModificar.Visible = True

    End Sub

    Private Sub formularioListado()
        'Ponemos los botones visibles
        frModificar.Location = fr_botones.Location
        fr_botones.Visible = True
        frModificar.Visible = False
        edicion = False

    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        formularioListado()
    End Sub

    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        ' Kept so that, in selection mode, a deletion never returns text to the caller.
        Dim eliminando As Boolean = lblEliminar.Visible
        If lblEliminar.Visible = True Then
            'ELIMINAR
            bd.Delete_BD_Local("plantillas", "numero=" & numPlantilla)
        Else
            If numPlantilla = -1 Then
                Dim autoNum As Long = Me.obtenerNumPlantilla()
                ' In the text, double quotes become ´ and single quotes become `, so It's is
                ' stored as It`s. The name has only its single quotes replaced.
                Dim stconsulta As String = "INSERT INTO plantillas(numero,texto,idioma,nombre) VALUES(" & autoNum & ",'" & txtTexto.Text.Replace("""", "´").Replace("'", "`") & "','" & idEdicion & "','" & txtNombre.Text.Replace("'", "`") & "')"

                bd.GrabacionBD(stconsulta)
            Else
                ''EDITAR ACTIVIDAD
                Dim stconsulta As String = "UPDATE plantillas SET texto='" & txtTexto.Text.Replace("""", "´").Replace("'", "`") & "'"
                stconsulta &= ",nombre='" & txtNombre.Text.Replace("'", "`") & "'"

                Dim condicion As String = "numero=" & numPlantilla
                bd.Update_BD_Local("plantillas", stconsulta, condicion)
            End If




        End If

        ' Reloading the grid shows the change just written and leaves the form back in list mode.
        App.DatabaseHelpers.BindTableToGrid(bd.conexion, Me.gridPlantillas)
        formularioListado()
        ' In selection mode, a save closes the window and returns the text as typed, before any
        ' quote replacement.
        If desdeSeleccion AndAlso Not eliminando Then
            Me._selectedText = txtTexto.Text
            Me.DialogResult = DialogResult.OK
            instancia = Nothing
            Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns the largest numero plus one, so a highest number of 7 gives 8. On an empty table MAX
    ''' returns null, which gives 1.
    ''' </summary>
    Function obtenerNumPlantilla() As Long
        Dim res As Long = 1
        Dim auxReader As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT MAX(numero) as maximo FROM plantillas")
        If auxReader.Read = True Then

            If IsDBNull(auxReader("maximo")) Then
                res = 1
            Else
                res = auxReader("maximo") + 1
            End If
        End If
        Return res
    End Function


    Private Sub cmdEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEliminar.Click
        ' A grid row must be chosen first. Deletion only shows the confirm panel, and cmdAceptar
        ' carries it out.
        If numPlantilla > -1 Then
            lblEliminar.Visible = True
            formularioEdicion()
        Else
            MsgBox("Se debe de seleccionar un registro.", MsgBoxStyle.Information, "Actualización imposible")
        End If
    End Sub

    ''' <summary>
    ''' Both text boxes share this handler. sender is used late-bound to highlight the box and
    ''' select its contents.
    ''' </summary>
    Private Sub txtNombre_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtNombre.GotFocus, txtTexto.GotFocus
        sender.BackColor = Mi_Colorear.ObtenerColor_Foco
        sender.SelectAll()

    End Sub

    Private Sub txtNombre_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtNombre.LostFocus, txtTexto.LostFocus
        sender.BackColor = Mi_Colorear.ObtenercolorTextBox
    End Sub

    Private Sub txtTexto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTexto.TextChanged
        ' Shows how many of 150 characters are left, so 30 typed characters shows 120. It can go
        ' below zero.
        Me.lblNumCaracteres.Text = 150 - txtTexto.Text.Length
        If edicion Then
            lblEliminar.Visible = False
            formularioEdicion()
        End If

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNombre.TextChanged
        If edicion Then
            lblEliminar.Visible = False
            formularioEdicion()
        End If
    End Sub

    Private Sub txtTexto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTexto.KeyPress
        ' These four characters are replaced by Chr(0) as they are typed.
        If e.KeyChar = "'" Or e.KeyChar = "·" Or e.KeyChar = "´" Or e.KeyChar = "`" Then
            e.KeyChar = Chr(0)
        End If
    End Sub

End Class
