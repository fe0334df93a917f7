' Shows either the distributor list, when the given client is not a distributor, or the clients
' linked to a distributor, and lets the user link or unlink a client. The constructor stores the
' connection and client data, sizes the header box, picks idadmin from the connection string and
' colors the form, and Load fills whichever grid applies. Clicking a distributor row animates two
' labels toward cmdRelacion on two timers and writes the link through Update_BD_Local. Clicking a
' client row opens an action panel to open that client's record or unlink it. Both grids share
' cBinding, which the search boxes filter, and the caller reads AbrirFicha and
' codigoClienteMostrar after the form closes.
Imports ConexionBD
Imports Utilidades
Public Class frmDistribucion
    ''' <summary>
    ''' Starts as cEncCad(8828); the constructor may replace it with cEncCad(8915) or cEncCad(8991),
    ''' and Load compares it against the first two to choose which help button to show.
    ''' </summary>
    Dim idadmin As String = cEncCad(8828)
    Dim esAzure As Boolean = False
    Dim esDistribuidor As Boolean = False
    ''' <summary>
    ''' The code passed by the caller: in distributor mode it is the distributor whose clients are
    ''' listed, otherwise the client being linked.
    ''' </summary>
    Dim idCliente As Long
    Dim nomCliente As String
    Dim conexion As ConexionBD.ConexionBD

    Public Sub New(_bd As ConexionBD.ConexionBD, _codCliente As Long, _nomCliente As String, _esDistribuidor As Boolean, _nomDistribuidor As String)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        conexion = _bd
        idCliente = _codCliente
        nomCliente = _nomCliente
        esDistribuidor = _esDistribuidor
        ' The box first ends 5 px below lblCliente; when a distributor name is given it grows to
        ' include frNomDistribuidor, using that frame's left offset as the bottom margin.
        GroupBox1.Height = Me.lblCliente.Top + Me.lblCliente.Height + 5
        frNomDistribuidor.Visible = False
        If esDistribuidor = False Then
            Label3.Visible = True
            If Trim(_nomDistribuidor).Length > 0 Then
                frNomDistribuidor.Visible = True
                lblNomDistribuidor.Text = _nomDistribuidor
                GroupBox1.Height = frNomDistribuidor.Top + frNomDistribuidor.Height + frNomDistribuidor.Left
                GroupBox1.Text = ""
            End If
        Else
            GroupBox1.Visible = False
        End If

        'REDIMENSIONAR FORM, LOS CONTROLES Y LOS TEXTOS SEGÚN LA RESOLUCION DEL MONITOR
        Dim redimensionador As New Redimensionar.Redimensionar
        'CONTROLAR RESOLUCION
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ' The checks run in order, and the uppercase test below runs last, so cEncCad(8991)
        ' replaces any earlier value whenever its text matches; esAzure is only set by the middle
        ' branch.
        If LCase(conexion.conexion.ConnectionString).Contains(cEncCad(15258)) Then
            idadmin = cEncCad(8915)
        ElseIf LCase(conexion.conexion.ConnectionString).Contains(cEncCad(13224)) = True Or LCase(conexion.conexion.ConnectionString).Contains(cEncCad(13233)) = True Then
            idadmin = cEncCad(8915)
            esAzure = True
        End If
        If UCase(conexion.conexion.ConnectionString).Contains(cEncCad(8944)) Then idadmin = cEncCad(8991)

        'COLOREAR
        Dim colores As New Redimensionar.Colorear(conexion.conexion, "", "")
        colores.ColorearFormulario(Me)
    End Sub

    Private Sub frmDistribucion_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        cmdRelacion.Text = ""
        lblCliente.Text = nomCliente
        lblClienteMov.Text = nomCliente
        ' Same starting point that RellenarNombreClienteMov resets the label to before every
        ' animation.
        lblClienteMov.Top = GroupBox1.Top + GroupBox1.Height
        lblClienteMov.Left = GroupBox1.Left
        lblClienteMov.Visible = False
        ' Center of cmdRelacion, the target of the distributor label; the Double halves are
        ' rounded into the Integer Point, so Top 100 and Height 31 give 115.5, stored as 116.
        posMedioRelacion.Y = cmdRelacion.Top + cmdRelacion.Height / 2
        posMedioRelacion.X = cmdRelacion.Left + cmdRelacion.Width / 2

        ' Both grids share one spot and only one is visible, chosen by esDistribuidor.
        gridClientes.Location = gridDistribuidores.Location
        Label1.Visible = False
        If esDistribuidor Then
            gridClientes.Visible = True
            gridDistribuidores.Visible = False
            lblListaProd.Text = "Clientes de " & nomCliente
            GroupBox1.Text = "dddddddddd"
            Label1.Visible = True
            MostrarClientes()
        Else
            gridClientes.Visible = False
            gridDistribuidores.Visible = True
            MostrarDistribuidores()
        End If

        frAcciones.Left = (Panel3.Width / 2) - (frAcciones.Width / 2)
        frAcciones.Top = (Panel3.Height / 2) - (frAcciones.Height / 2)
        frAcciones.BackColor = Color.White
        frAcciones.Visible = False

        'ONLINE MODIFICACIONES
        If idadmin = cEncCad(8915) Then
            cmdAyuda.Visible = False
            cmdYoutube.Location = cmdAyuda.Location
            cmdYoutube.Visible = True
        End If


        If idadmin = cEncCad(8828) Then
            cmdAyuda.Visible = True
            cmdYoutube.Visible = False
            cmdYoutube.Location = cmdAyuda.Location
        End If

        ' Stacks Panel3 under Panel1 and Panel2 under both, with 1 px gaps.
        Panel3.Top = Panel1.Height + 1
        Panel2.Top = Panel1.Height + Panel3.Height + 2
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        ' Every exit returns OK, including the one from cmdIrFicha_Click, so the caller tells them
        ' apart through AbrirFicha.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs right after MoverLabelDistribuidor so both labels travel toward cmdRelacion at the same
    ''' time.
    ''' </summary>
    Private Sub RellenarNombreClienteMov()
        lblClienteMov.Top = GroupBox1.Top + GroupBox1.Height
        lblClienteMov.Left = GroupBox1.Left
        lblClienteMov.Visible = True
        tmrMovimientoCliente.Enabled = True
    End Sub

    'Es para animar el mensaje que indica hacia la derecha.
    Dim posMedioRelacion As Point
    Dim mDist As Double
    Dim nDist As Double
    Dim paso As Integer
    Private Sub MoverLabelDistribuidor()
        Dim pos As Point = lblDistribuidorMov.Location
        ' Line y = m*x + n through the label's position and the target: label at (10,200) and
        ' target (210,100) give m = -0.5 and n = 205, so one 8 px tick moves it to Left 18, Top
        ' 196.
        mDist = (posMedioRelacion.Y - pos.Y) / (posMedioRelacion.X - pos.X)
        nDist = posMedioRelacion.Y - (mDist * posMedioRelacion.X)
        ' The sign of the step points the label toward the target on the X axis.
        If pos.X > posMedioRelacion.X Then
            paso = -8
        Else
            paso = 8
        End If
        tmrMovimiento.Enabled = True
    End Sub
    Dim yaMostrados As Boolean = False
    Private Sub tmrMovimiento_Tick(sender As Object, e As EventArgs) Handles tmrMovimiento.Tick


        ' And binds tighter than Or, so this means moving right and past the center, or moving
        ' left and past it; only Left is compared, not the label's center.
        If paso > 0 And lblDistribuidorMov.Left > posMedioRelacion.X Or paso < 0 And lblDistribuidorMov.Left < posMedioRelacion.X Then
            If yaMostrados Then
                ' The client timer replaces the whole text when it finishes, so the final caption
                ' depends on which of the two animations ends last.
                cmdRelacion.Text = lblDistribuidorMov.Text + cmdRelacion.Text
            Else
                cmdRelacion.Text = cmdRelacion.Text + lblDistribuidorMov.Text & " con"
            End If

            tmrMovimiento.Enabled = False
            lblDistribuidorMov.Visible = False
            Exit Sub
        End If
        lblDistribuidorMov.Left += paso
        lblDistribuidorMov.Top = mDist * lblDistribuidorMov.Left + nDist
    End Sub

    Private Sub tmrMovimientoCliente_Tick(sender As Object, e As EventArgs) Handles tmrMovimientoCliente.Tick
        ' Moves 4 px per tick: starting at Top 80 with cmdRelacion.Top 150, it stops after 18
        ' moves, at Top 152.
        If lblClienteMov.Top > cmdRelacion.Top Then
            tmrMovimientoCliente.Enabled = False
            If yaMostrados Then
                cmdRelacion.Text = "Acción sobre el cliente " + lblClienteMov.Text
            Else
                cmdRelacion.Text = lblClienteMov.Text + " lo venda..."
            End If
            lblClienteMov.Visible = False
            Exit Sub
        End If
        lblClienteMov.Top += 4
    End Sub

    Dim idDist As Long
    Private Sub gridDistribuidores_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridDistribuidores.CellClick
        If e.RowIndex > -1 Then

            lblDistribuidorMov.Text = gridDistribuidores.Rows(e.RowIndex).Cells("nombre").Value
            idDist = gridDistribuidores.Rows(e.RowIndex).Cells("CODIGO").Value

            ' Row position is the row index times that row's height, measured from just below the
            ' column headers.
            lblDistribuidorMov.Top = gridDistribuidores.Top + gridDistribuidores.ColumnHeadersHeight + gridDistribuidores.Rows(e.RowIndex).Height * e.RowIndex
            lblDistribuidorMov.Left = gridDistribuidores.Left

            lblDistribuidorMov.Visible = True
            cmdRelacion.Visible = True
            MoverLabelDistribuidor()
            RellenarNombreClienteMov()
            ' The link is written at once on the click, using the clicked distributor's code and
            ' the form's idCliente.
            conexion.Update_BD_Local(cEncCad(10974), _
                              cEncCad(50752) & idDist & cEncCad(8220), _
                              cEncCad(41619) & idCliente)
        End If
    End Sub

    Private Sub MostrarDistribuidores()
        Dim q As String = cEncCad(79424)
        ' The same table becomes cBinding's source, so the search boxes filter this list.
        gridDistribuidores.DataSource = conexion.ConsultaBD_DataTable(q)
        cBinding.DataSource = gridDistribuidores.DataSource
    End Sub

    ''' <summary>
    ''' One handler serves both boxes: the name box filters the "nombre" column and the code box
    ''' filters "telefono", always passing gridDistribuidores.
    ''' </summary>
    Private Sub txtBuscaNombre_TextChanged(sender As Object, e As EventArgs) Handles txtBuscaNombre.TextChanged, txtBuscaCodigo.TextChanged
        Dim miTextBox As TextBox = DirectCast(sender, TextBox)
        If miTextBox.Name = "txtBuscaNombre" Then
            Filtrar_DataGridView(sender.Text, "nombre", gridDistribuidores)
        Else
            Filtrar_DataGridView(sender.Text, "telefono", gridDistribuidores)
        End If
    End Sub

    Private cBinding As New BindingSource 'Usado para optimizar el filtrado, en la función filtrar()
    Function Filtrar_DataGridView(ByVal texto As String, ByVal campo As String, _
                                  ByVal DataGridView As DataGridView) As Integer
        ' Returns 0 until one of the grids has been loaded.
        If cBinding.DataSource Is Nothing Then Return 0
        Try
            Dim Filter As String = String.Empty
            If texto.Length > 0 Then
                Select Case campo
                    Case Else
                        ' Single quotes are doubled, so O'Neil becomes nombre like '%O''Neil%';
                        ' empty text leaves Filter empty and shows every row.
                        Filter = campo & " like '%" & texto.Replace("'", "''") & "%'"

                End Select
            End If

            cBinding.Filter = Filter                   '//define el Filter
            DataGridView.DataSource = cBinding.DataSource      '//define el DatasouDataGridView
            ' Count of rows that pass; any exception, such as an invalid filter expression, is
            ' swallowed and 0 is returned.
            Return cBinding.Count
        Catch ex As Exception
        End Try
        Return 0
    End Function
    Private Sub MostrarClientes()
        ' The left join keeps clients with no matching sale, whose articulo and fecha come back
        ' empty, and repeats a client once per matching sale.
        Dim q As String = "SELECT nombre, telefono, codigo, articulo, fecha " &
            "FROM clientes_web LEFT JOIN ventas ON (clientes_web.codigo_cli=ventas.codigo_cli AND (ventas.id_articulos = 'HS-LI-EV01' OR ventas.id_articulos = 'HS-LI-EV02' OR ventas.id_articulos = 'HS-LI-EV&L-09' OR ventas.id_articulos = 'HS-LI-EV01*' OR ventas.id_articulos = 'HS-LI-EV02*'))"
        ' A connection idCliente of -1 means no store restriction, and tienda is only applied when
        ' idCliente is set.
        If conexion.idCliente > -1 Then
            q += " WHERE id_tienda_afil=" & conexion.idCliente
            If conexion.tienda > -1 Then q += " AND tienda=" & conexion.tienda
        End If
        q += " ORDER BY nombre"
        ' Here idCliente is the form's own code (the distributor), not conexion.idCliente.
        Dim q1 As String = cEncCad(80581) & q & cEncCad(80873) & idCliente
        ' The same store filters are appended again after the form's own code in the outer query.
        If conexion.idCliente > -1 Then
            q1 += " AND id_tienda_afil=" & conexion.idCliente
            If conexion.tienda > -1 Then q1 += " AND tienda=" & conexion.tienda
        End If
        q1 += " ORDER BY clientes_web.nombre"

        gridClientes.DataSource = conexion.ConsultaBD_DataTable(q1)
        cBinding.DataSource = gridClientes.DataSource

    End Sub

    ''' <summary>
    ''' Unlike the distributor grid, this writes nothing; it stores the clicked client's code in
    ''' idDist and opens the action panel.
    ''' </summary>
    Private Sub gridClientes_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles gridClientes.CellClick
        If e.RowIndex > -1 Then

            lblDistribuidorMov.Text = gridClientes.Rows(e.RowIndex).Cells("nombreCliente").Value

            idDist = gridClientes.Rows(e.RowIndex).Cells("codigoCliente").Value

            lblDistribuidorMov.Top = gridClientes.Top + gridClientes.ColumnHeadersHeight + gridClientes.Rows(e.RowIndex).Height * e.RowIndex
            lblDistribuidorMov.Left = gridClientes.Left
            frAcciones.Visible = True
        End If
    End Sub
    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        frAcciones.Visible = False
    End Sub

    ''' <summary>
    ''' Read by the caller after the form closes; set only by cmdIrFicha_Click.
    ''' </summary>
    Public Property AbrirFicha As Boolean = False
    Public Property codigoClienteMostrar As Long = -1

    Private Sub cmdIrFicha_Click(sender As Object, e As EventArgs) Handles cmdIrFicha.Click
        AbrirFicha = True
        codigoClienteMostrar = idDist
        cmdSalir_Click(cmdSalir, Nothing)
    End Sub

    ''' <summary>
    ''' Hides the panel and sets yaMostrados so both animations produce the unlink captions; it
    ''' stays true for the rest of the form's life.
    ''' </summary>
    Private Sub cmdDesvincular_Click(sender As Object, e As EventArgs) Handles cmdDesvincular.Click

        cmdCancelar_Click(cmdCancelar, Nothing)
        yaMostrados = True
        cmdRelacion.Visible = True
        lblDistribuidorMov.Visible = True
        lblInfoDesvincula.Visible = True
        MoverLabelDistribuidor()
        RellenarNombreClienteMov()
        ' This update is keyed by idDist, the clicked client, rather than by the form's idCliente.
        conexion.Update_BD_Local(cEncCad(10974), _
                          cEncCad(50785), _
                          cEncCad(41619) & idDist)
    End Sub
    Private Sub cmdYoutube_Click(sender As Object, e As EventArgs) Handles cmdYoutube.Click
        ' Process.Start hands the string to the system shell, which opens it with its default
        ' handler.
        Process.Start(cEncCad(81172))

    End Sub

End Class
