''' <summary>
''' The layout of the questions-and-answers screen: the designer files keep only the control
''' fields, so this creates and places them (search, the answers and the questions that share one,
''' the customer's question with the answer to send, the new-answer and delete panels, buttons).
''' </summary>
Partial Class frmPrincipal

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblNomCliente = New System.Windows.Forms.Label()
        Me.cmdBuscarCliente = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtBuscaRespuesta = New System.Windows.Forms.TextBox()
        Me.cmdBuscarRespuesta = New System.Windows.Forms.Button()
        Me.gridRespuestas = New System.Windows.Forms.DataGridView()
        Me.Eliminar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.indice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codPregunta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pregunta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codRespuesta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.gridPreguntas = New System.Windows.Forms.DataGridView()
        Me.colEliminarPregunta = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colIndicePregunta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCodPregunta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPreguntaTexto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCodRespuestaPregunta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescripcionPregunta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.frEliminar = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblDescripcion = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.cmdEliminarProveedor = New System.Windows.Forms.Button()
        Me.cmdCancelarEliminar = New System.Windows.Forms.Button()
        Me.frNuevaRespuesta = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPregunta = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRespuesta = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdNegrita = New System.Windows.Forms.Button()
        Me.cmdSubrayado = New System.Windows.Forms.Button()
        Me.cmdColorLetra = New System.Windows.Forms.Button()
        Me.cmdColorFondo = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.frFirmasSolver = New System.Windows.Forms.GroupBox()
        Me.optTPV = New System.Windows.Forms.RadioButton()
        Me.optSolver = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.frSeleccionRespuesta = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtPreguntaCliente = New System.Windows.Forms.TextBox()
        Me.lblTitRespuesta = New System.Windows.Forms.Label()
        Me.txtRespuestaCliente = New System.Windows.Forms.TextBox()
        Me.frLeyendaPregunta = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.frLeyendaRespuesta = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmdEnviar = New System.Windows.Forms.Button()
        Me.lblMensajeEnviado = New System.Windows.Forms.Label()
        Me.lblMovRespuesta = New System.Windows.Forms.Label()
        Me.frBotones = New System.Windows.Forms.Panel()
        Me.frOkCancel = New System.Windows.Forms.Panel()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdNuevo = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.tmrMovimiento = New System.Windows.Forms.Timer(Me.components)
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(1032, 70)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(103, 115, 118)
        Me.Controls.Add(Me.Panel1)
        '
        'Label8
        '
        Me.Label8.Name = "Label8"
        Me.Label8.Location = New System.Drawing.Point(15, 8)
        Me.Label8.Size = New System.Drawing.Size(500, 30)
        Me.Label8.Text = "Preguntas y respuestas"
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!)
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label8)
        '
        'lblNomCliente
        '
        Me.lblNomCliente.Name = "lblNomCliente"
        Me.lblNomCliente.Location = New System.Drawing.Point(15, 40)
        Me.lblNomCliente.Size = New System.Drawing.Size(600, 25)
        Me.lblNomCliente.Text = ""
        Me.lblNomCliente.ForeColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lblNomCliente)
        '
        'cmdBuscarCliente
        '
        Me.cmdBuscarCliente.Name = "cmdBuscarCliente"
        Me.cmdBuscarCliente.Location = New System.Drawing.Point(880, 12)
        Me.cmdBuscarCliente.Size = New System.Drawing.Size(135, 45)
        Me.cmdBuscarCliente.Text = "Cliente"
        Me.Panel1.Controls.Add(Me.cmdBuscarCliente)
        '
        'Panel5
        '
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Location = New System.Drawing.Point(0, 75)
        Me.Panel5.Size = New System.Drawing.Size(505, 40)
        Me.Controls.Add(Me.Panel5)
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(10, 10)
        Me.Label3.Size = New System.Drawing.Size(60, 22)
        Me.Label3.Text = "Buscar"
        Me.Panel5.Controls.Add(Me.Label3)
        '
        'txtBuscaRespuesta
        '
        Me.txtBuscaRespuesta.Name = "txtBuscaRespuesta"
        Me.txtBuscaRespuesta.Location = New System.Drawing.Point(75, 8)
        Me.txtBuscaRespuesta.Size = New System.Drawing.Size(300, 22)
        Me.Panel5.Controls.Add(Me.txtBuscaRespuesta)
        '
        'cmdBuscarRespuesta
        '
        Me.cmdBuscarRespuesta.Name = "cmdBuscarRespuesta"
        Me.cmdBuscarRespuesta.Location = New System.Drawing.Point(385, 3)
        Me.cmdBuscarRespuesta.Size = New System.Drawing.Size(110, 32)
        Me.cmdBuscarRespuesta.Text = "Buscar"
        Me.Panel5.Controls.Add(Me.cmdBuscarRespuesta)
        '
        'gridRespuestas
        '
        Me.gridRespuestas.Name = "gridRespuestas"
        Me.gridRespuestas.Location = New System.Drawing.Point(10, 120)
        Me.gridRespuestas.Size = New System.Drawing.Size(490, 300)
        Me.gridRespuestas.AllowUserToAddRows = False
        Me.gridRespuestas.AllowUserToDeleteRows = False
        Me.gridRespuestas.ReadOnly = True
        Me.gridRespuestas.RowHeadersVisible = False
        Me.gridRespuestas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridRespuestas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Eliminar, Me.indice, Me.codPregunta, Me.Pregunta, Me.codRespuesta, Me.Descripcion})
        Me.gridRespuestas.AutoGenerateColumns = False
        Me.gridRespuestas.BackgroundColor = System.Drawing.Color.White
        Me.Controls.Add(Me.gridRespuestas)
        '
        'Eliminar
        '
        Me.Eliminar.Name = "Eliminar"
        Me.Eliminar.HeaderText = ""
        Me.Eliminar.Width = 30
        '
        'indice
        '
        Me.indice.Name = "indice"
        Me.indice.HeaderText = "Nº"
        Me.indice.DataPropertyName = "indice"
        Me.indice.Visible = False
        '
        'codPregunta
        '
        Me.codPregunta.Name = "codPregunta"
        Me.codPregunta.HeaderText = "Código pregunta"
        Me.codPregunta.DataPropertyName = "codPregunta"
        Me.codPregunta.Visible = False
        '
        'Pregunta
        '
        Me.Pregunta.Name = "Pregunta"
        Me.Pregunta.HeaderText = "Pregunta"
        Me.Pregunta.DataPropertyName = "Pregunta"
        Me.Pregunta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        '
        'codRespuesta
        '
        Me.codRespuesta.Name = "codRespuesta"
        Me.codRespuesta.HeaderText = "Código respuesta"
        Me.codRespuesta.DataPropertyName = "codRespuesta"
        Me.codRespuesta.Visible = False
        '
        'Descripcion
        '
        Me.Descripcion.Name = "Descripcion"
        Me.Descripcion.HeaderText = "Respuesta"
        Me.Descripcion.DataPropertyName = "Descripcion"
        Me.Descripcion.Visible = False
        '
        'Label13
        '
        Me.Label13.Name = "Label13"
        Me.Label13.Location = New System.Drawing.Point(10, 425)
        Me.Label13.Size = New System.Drawing.Size(490, 22)
        Me.Label13.Text = "Otras preguntas con la misma respuesta"
        Me.Controls.Add(Me.Label13)
        '
        'gridPreguntas
        '
        Me.gridPreguntas.Name = "gridPreguntas"
        Me.gridPreguntas.Location = New System.Drawing.Point(10, 450)
        Me.gridPreguntas.Size = New System.Drawing.Size(490, 180)
        Me.gridPreguntas.AllowUserToAddRows = False
        Me.gridPreguntas.AllowUserToDeleteRows = False
        Me.gridPreguntas.ReadOnly = True
        Me.gridPreguntas.RowHeadersVisible = False
        Me.gridPreguntas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridPreguntas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colEliminarPregunta, Me.colIndicePregunta, Me.colCodPregunta, Me.colPreguntaTexto, Me.colCodRespuestaPregunta, Me.colDescripcionPregunta})
        Me.gridPreguntas.AutoGenerateColumns = False
        Me.gridPreguntas.BackgroundColor = System.Drawing.Color.White
        Me.Controls.Add(Me.gridPreguntas)
        '
        'colEliminarPregunta
        '
        Me.colEliminarPregunta.Name = "colEliminarPregunta"
        Me.colEliminarPregunta.HeaderText = ""
        Me.colEliminarPregunta.Width = 30
        '
        'colIndicePregunta
        '
        Me.colIndicePregunta.Name = "colIndicePregunta"
        Me.colIndicePregunta.HeaderText = "Nº"
        Me.colIndicePregunta.DataPropertyName = "indice"
        Me.colIndicePregunta.Visible = False
        '
        'colCodPregunta
        '
        Me.colCodPregunta.Name = "colCodPregunta"
        Me.colCodPregunta.HeaderText = "Código pregunta"
        Me.colCodPregunta.DataPropertyName = "codPregunta"
        Me.colCodPregunta.Visible = False
        '
        'colPreguntaTexto
        '
        Me.colPreguntaTexto.Name = "colPreguntaTexto"
        Me.colPreguntaTexto.HeaderText = "Pregunta"
        Me.colPreguntaTexto.DataPropertyName = "Pregunta"
        Me.colPreguntaTexto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        '
        'colCodRespuestaPregunta
        '
        Me.colCodRespuestaPregunta.Name = "colCodRespuestaPregunta"
        Me.colCodRespuestaPregunta.HeaderText = "Código respuesta"
        Me.colCodRespuestaPregunta.DataPropertyName = "codRespuesta"
        Me.colCodRespuestaPregunta.Visible = False
        '
        'colDescripcionPregunta
        '
        Me.colDescripcionPregunta.Name = "colDescripcionPregunta"
        Me.colDescripcionPregunta.HeaderText = "Respuesta"
        Me.colDescripcionPregunta.DataPropertyName = "Descripcion"
        Me.colDescripcionPregunta.Visible = False
        '
        'frEliminar
        '
        Me.frEliminar.Name = "frEliminar"
        Me.frEliminar.Location = New System.Drawing.Point(510, 75)
        Me.frEliminar.Size = New System.Drawing.Size(515, 555)
        Me.frEliminar.Visible = False
        Me.Controls.Add(Me.frEliminar)
        '
        'Panel4
        '
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Location = New System.Drawing.Point(60, 150)
        Me.Panel4.Size = New System.Drawing.Size(400, 230)
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frEliminar.Controls.Add(Me.Panel4)
        '
        'Label23
        '
        Me.Label23.Name = "Label23"
        Me.Label23.Location = New System.Drawing.Point(10, 10)
        Me.Label23.Size = New System.Drawing.Size(380, 30)
        Me.Label23.Text = "¿Desea eliminar?"
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Panel4.Controls.Add(Me.Label23)
        '
        'lblDescripcion
        '
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Location = New System.Drawing.Point(10, 45)
        Me.lblDescripcion.Size = New System.Drawing.Size(380, 45)
        Me.lblDescripcion.Text = ""
        Me.Panel4.Controls.Add(Me.lblDescripcion)
        '
        'lblInfo
        '
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Location = New System.Drawing.Point(10, 95)
        Me.lblInfo.Size = New System.Drawing.Size(380, 40)
        Me.lblInfo.Text = ""
        Me.Panel4.Controls.Add(Me.lblInfo)
        '
        'cmdEliminarProveedor
        '
        Me.cmdEliminarProveedor.Name = "cmdEliminarProveedor"
        Me.cmdEliminarProveedor.Location = New System.Drawing.Point(40, 155)
        Me.cmdEliminarProveedor.Size = New System.Drawing.Size(140, 50)
        Me.cmdEliminarProveedor.Text = "Eliminar"
        Me.Panel4.Controls.Add(Me.cmdEliminarProveedor)
        '
        'cmdCancelarEliminar
        '
        Me.cmdCancelarEliminar.Name = "cmdCancelarEliminar"
        Me.cmdCancelarEliminar.Location = New System.Drawing.Point(220, 155)
        Me.cmdCancelarEliminar.Size = New System.Drawing.Size(140, 50)
        Me.cmdCancelarEliminar.Text = "Cancelar"
        Me.Panel4.Controls.Add(Me.cmdCancelarEliminar)
        '
        'frNuevaRespuesta
        '
        Me.frNuevaRespuesta.Name = "frNuevaRespuesta"
        Me.frNuevaRespuesta.Location = New System.Drawing.Point(510, 75)
        Me.frNuevaRespuesta.Size = New System.Drawing.Size(515, 555)
        Me.frNuevaRespuesta.Visible = False
        Me.Controls.Add(Me.frNuevaRespuesta)
        '
        'Label11
        '
        Me.Label11.Name = "Label11"
        Me.Label11.Location = New System.Drawing.Point(10, 5)
        Me.Label11.Size = New System.Drawing.Size(490, 25)
        Me.Label11.Text = "Nueva pregunta y respuesta"
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.frNuevaRespuesta.Controls.Add(Me.Label11)
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(10, 40)
        Me.Label2.Size = New System.Drawing.Size(100, 22)
        Me.Label2.Text = "Pregunta"
        Me.frNuevaRespuesta.Controls.Add(Me.Label2)
        '
        'txtPregunta
        '
        Me.txtPregunta.Name = "txtPregunta"
        Me.txtPregunta.Location = New System.Drawing.Point(10, 65)
        Me.txtPregunta.Size = New System.Drawing.Size(490, 60)
        Me.txtPregunta.Multiline = True
        Me.frNuevaRespuesta.Controls.Add(Me.txtPregunta)
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(10, 135)
        Me.Label1.Size = New System.Drawing.Size(100, 22)
        Me.Label1.Text = "Respuesta"
        Me.frNuevaRespuesta.Controls.Add(Me.Label1)
        '
        'txtRespuesta
        '
        Me.txtRespuesta.Name = "txtRespuesta"
        Me.txtRespuesta.Location = New System.Drawing.Point(10, 160)
        Me.txtRespuesta.Size = New System.Drawing.Size(490, 220)
        Me.txtRespuesta.Multiline = True
        Me.txtRespuesta.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.frNuevaRespuesta.Controls.Add(Me.txtRespuesta)
        '
        'GroupBox1
        '
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Location = New System.Drawing.Point(10, 390)
        Me.GroupBox1.Size = New System.Drawing.Size(300, 80)
        Me.GroupBox1.Text = "Formato"
        Me.frNuevaRespuesta.Controls.Add(Me.GroupBox1)
        '
        'cmdNegrita
        '
        Me.cmdNegrita.Name = "cmdNegrita"
        Me.cmdNegrita.Location = New System.Drawing.Point(10, 25)
        Me.cmdNegrita.Size = New System.Drawing.Size(40, 40)
        Me.cmdNegrita.Text = "N"
        Me.GroupBox1.Controls.Add(Me.cmdNegrita)
        '
        'cmdSubrayado
        '
        Me.cmdSubrayado.Name = "cmdSubrayado"
        Me.cmdSubrayado.Location = New System.Drawing.Point(55, 25)
        Me.cmdSubrayado.Size = New System.Drawing.Size(40, 40)
        Me.cmdSubrayado.Text = "S"
        Me.GroupBox1.Controls.Add(Me.cmdSubrayado)
        '
        'cmdColorLetra
        '
        Me.cmdColorLetra.Name = "cmdColorLetra"
        Me.cmdColorLetra.Location = New System.Drawing.Point(100, 25)
        Me.cmdColorLetra.Size = New System.Drawing.Size(60, 40)
        Me.cmdColorLetra.Text = "Letra"
        Me.GroupBox1.Controls.Add(Me.cmdColorLetra)
        '
        'cmdColorFondo
        '
        Me.cmdColorFondo.Name = "cmdColorFondo"
        Me.cmdColorFondo.Location = New System.Drawing.Point(165, 25)
        Me.cmdColorFondo.Size = New System.Drawing.Size(60, 40)
        Me.cmdColorFondo.Text = "Fondo"
        Me.GroupBox1.Controls.Add(Me.cmdColorFondo)
        '
        'Button1
        '
        Me.Button1.Name = "Button1"
        Me.Button1.Location = New System.Drawing.Point(230, 25)
        Me.Button1.Size = New System.Drawing.Size(60, 40)
        Me.Button1.Text = "Fuente"
        Me.GroupBox1.Controls.Add(Me.Button1)
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(10, 475)
        Me.Label6.Size = New System.Drawing.Size(300, 22)
        Me.Label6.Text = ""
        Me.frNuevaRespuesta.Controls.Add(Me.Label6)
        '
        'frFirmasSolver
        '
        Me.frFirmasSolver.Name = "frFirmasSolver"
        Me.frFirmasSolver.Location = New System.Drawing.Point(320, 390)
        Me.frFirmasSolver.Size = New System.Drawing.Size(180, 80)
        Me.frFirmasSolver.Text = "Firma"
        Me.frNuevaRespuesta.Controls.Add(Me.frFirmasSolver)
        '
        'optTPV
        '
        Me.optTPV.Name = "optTPV"
        Me.optTPV.Location = New System.Drawing.Point(10, 25)
        Me.optTPV.Size = New System.Drawing.Size(70, 22)
        Me.optTPV.Text = "TPV"
        Me.optTPV.Checked = True
        Me.frFirmasSolver.Controls.Add(Me.optTPV)
        '
        'optSolver
        '
        Me.optSolver.Name = "optSolver"
        Me.optSolver.Location = New System.Drawing.Point(90, 25)
        Me.optSolver.Size = New System.Drawing.Size(80, 22)
        Me.optSolver.Text = "Solver"
        Me.frFirmasSolver.Controls.Add(Me.optSolver)
        '
        'Label12
        '
        Me.Label12.Name = "Label12"
        Me.Label12.Location = New System.Drawing.Point(10, 505)
        Me.Label12.Size = New System.Drawing.Size(490, 22)
        Me.Label12.Text = ""
        Me.frNuevaRespuesta.Controls.Add(Me.Label12)
        '
        'frSeleccionRespuesta
        '
        Me.frSeleccionRespuesta.Name = "frSeleccionRespuesta"
        Me.frSeleccionRespuesta.Location = New System.Drawing.Point(510, 75)
        Me.frSeleccionRespuesta.Size = New System.Drawing.Size(515, 555)
        Me.Controls.Add(Me.frSeleccionRespuesta)
        '
        'Label14
        '
        Me.Label14.Name = "Label14"
        Me.Label14.Location = New System.Drawing.Point(10, 5)
        Me.Label14.Size = New System.Drawing.Size(300, 22)
        Me.Label14.Text = "Pregunta del cliente"
        Me.frSeleccionRespuesta.Controls.Add(Me.Label14)
        '
        'txtPreguntaCliente
        '
        Me.txtPreguntaCliente.Name = "txtPreguntaCliente"
        Me.txtPreguntaCliente.Location = New System.Drawing.Point(10, 30)
        Me.txtPreguntaCliente.Size = New System.Drawing.Size(495, 60)
        Me.txtPreguntaCliente.Multiline = True
        Me.frSeleccionRespuesta.Controls.Add(Me.txtPreguntaCliente)
        '
        'lblTitRespuesta
        '
        Me.lblTitRespuesta.Name = "lblTitRespuesta"
        Me.lblTitRespuesta.Location = New System.Drawing.Point(10, 100)
        Me.lblTitRespuesta.Size = New System.Drawing.Size(495, 22)
        Me.lblTitRespuesta.Text = "Respuesta"
        Me.frSeleccionRespuesta.Controls.Add(Me.lblTitRespuesta)
        '
        'txtRespuestaCliente
        '
        Me.txtRespuestaCliente.Name = "txtRespuestaCliente"
        Me.txtRespuestaCliente.Location = New System.Drawing.Point(10, 125)
        Me.txtRespuestaCliente.Size = New System.Drawing.Size(495, 250)
        Me.txtRespuestaCliente.Multiline = True
        Me.txtRespuestaCliente.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.frSeleccionRespuesta.Controls.Add(Me.txtRespuestaCliente)
        '
        'frLeyendaPregunta
        '
        Me.frLeyendaPregunta.Name = "frLeyendaPregunta"
        Me.frLeyendaPregunta.Location = New System.Drawing.Point(10, 380)
        Me.frLeyendaPregunta.Size = New System.Drawing.Size(495, 30)
        Me.frSeleccionRespuesta.Controls.Add(Me.frLeyendaPregunta)
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Label7.Location = New System.Drawing.Point(0, 5)
        Me.Label7.Size = New System.Drawing.Size(495, 22)
        Me.Label7.Text = "Elija en la lista la pregunta que más se parece a la del cliente"
        Me.frLeyendaPregunta.Controls.Add(Me.Label7)
        '
        'frLeyendaRespuesta
        '
        Me.frLeyendaRespuesta.Name = "frLeyendaRespuesta"
        Me.frLeyendaRespuesta.Location = New System.Drawing.Point(10, 380)
        Me.frLeyendaRespuesta.Size = New System.Drawing.Size(495, 30)
        Me.frLeyendaRespuesta.Visible = False
        Me.frSeleccionRespuesta.Controls.Add(Me.frLeyendaRespuesta)
        '
        'Label9
        '
        Me.Label9.Name = "Label9"
        Me.Label9.Location = New System.Drawing.Point(0, 5)
        Me.Label9.Size = New System.Drawing.Size(495, 22)
        Me.Label9.Text = "Puede cambiar la respuesta antes de enviarla"
        Me.frLeyendaRespuesta.Controls.Add(Me.Label9)
        '
        'Label5
        '
        Me.Label5.Name = "Label5"
        Me.Label5.Location = New System.Drawing.Point(10, 420)
        Me.Label5.Size = New System.Drawing.Size(60, 22)
        Me.Label5.Text = "Email"
        Me.frSeleccionRespuesta.Controls.Add(Me.Label5)
        '
        'txtEmail
        '
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Location = New System.Drawing.Point(75, 418)
        Me.txtEmail.Size = New System.Drawing.Size(300, 22)
        Me.frSeleccionRespuesta.Controls.Add(Me.txtEmail)
        '
        'Label4
        '
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(10, 450)
        Me.Label4.Size = New System.Drawing.Size(495, 22)
        Me.Label4.Text = ""
        Me.frSeleccionRespuesta.Controls.Add(Me.Label4)
        '
        'Label16
        '
        Me.Label16.Name = "Label16"
        Me.Label16.Location = New System.Drawing.Point(10, 475)
        Me.Label16.Size = New System.Drawing.Size(300, 22)
        Me.Label16.Text = ""
        Me.frSeleccionRespuesta.Controls.Add(Me.Label16)
        '
        'cmdEnviar
        '
        Me.cmdEnviar.Name = "cmdEnviar"
        Me.cmdEnviar.Location = New System.Drawing.Point(385, 450)
        Me.cmdEnviar.Size = New System.Drawing.Size(120, 50)
        Me.cmdEnviar.Text = "Enviar"
        Me.frSeleccionRespuesta.Controls.Add(Me.cmdEnviar)
        '
        'lblMensajeEnviado
        '
        Me.lblMensajeEnviado.Name = "lblMensajeEnviado"
        Me.lblMensajeEnviado.Location = New System.Drawing.Point(10, 505)
        Me.lblMensajeEnviado.Size = New System.Drawing.Size(495, 25)
        Me.lblMensajeEnviado.Text = "Mensaje enviado"
        Me.lblMensajeEnviado.Visible = False
        Me.frSeleccionRespuesta.Controls.Add(Me.lblMensajeEnviado)
        '
        'lblMovRespuesta
        '
        Me.lblMovRespuesta.Name = "lblMovRespuesta"
        Me.lblMovRespuesta.Location = New System.Drawing.Point(0, 0)
        Me.lblMovRespuesta.Size = New System.Drawing.Size(200, 22)
        Me.lblMovRespuesta.Text = ""
        Me.lblMovRespuesta.Visible = False
        Me.lblMovRespuesta.BackColor = System.Drawing.Color.Yellow
        Me.Controls.Add(Me.lblMovRespuesta)
        '
        'frBotones
        '
        Me.frBotones.Name = "frBotones"
        Me.frBotones.Location = New System.Drawing.Point(0, 640)
        Me.frBotones.Size = New System.Drawing.Size(1032, 80)
        Me.Controls.Add(Me.frBotones)
        '
        'frOkCancel
        '
        Me.frOkCancel.Name = "frOkCancel"
        Me.frOkCancel.Location = New System.Drawing.Point(0, 0)
        Me.frOkCancel.Size = New System.Drawing.Size(1032, 80)
        Me.frOkCancel.Visible = False
        Me.frBotones.Controls.Add(Me.frOkCancel)
        '
        'cmdGuardar
        '
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Location = New System.Drawing.Point(700, 15)
        Me.cmdGuardar.Size = New System.Drawing.Size(150, 50)
        Me.cmdGuardar.Text = "Guardar"
        Me.frOkCancel.Controls.Add(Me.cmdGuardar)
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Location = New System.Drawing.Point(860, 15)
        Me.cmdCancelar.Size = New System.Drawing.Size(150, 50)
        Me.cmdCancelar.Text = "Cancelar"
        Me.frOkCancel.Controls.Add(Me.cmdCancelar)
        '
        'cmdNuevo
        '
        Me.cmdNuevo.Name = "cmdNuevo"
        Me.cmdNuevo.Location = New System.Drawing.Point(20, 15)
        Me.cmdNuevo.Size = New System.Drawing.Size(150, 50)
        Me.cmdNuevo.Text = "Nueva"
        Me.frBotones.Controls.Add(Me.cmdNuevo)
        '
        'cmdAyuda
        '
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Location = New System.Drawing.Point(700, 15)
        Me.cmdAyuda.Size = New System.Drawing.Size(150, 50)
        Me.cmdAyuda.Text = "Ayuda"
        Me.frBotones.Controls.Add(Me.cmdAyuda)
        '
        'cmdYoutube
        '
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Location = New System.Drawing.Point(700, 15)
        Me.cmdYoutube.Size = New System.Drawing.Size(150, 50)
        Me.cmdYoutube.Text = "Vídeo"
        Me.cmdYoutube.Visible = False
        Me.frBotones.Controls.Add(Me.cmdYoutube)
        '
        'cmdSalir
        '
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Location = New System.Drawing.Point(860, 15)
        Me.cmdSalir.Size = New System.Drawing.Size(150, 50)
        Me.cmdSalir.Text = "Salir"
        Me.frBotones.Controls.Add(Me.cmdSalir)
        '
        'tmrMovimiento
        '
        Me.tmrMovimiento.Interval = 20
        '
        'ColorDialog1
        '
        '
        'FontDialog1
        '
        '
        'frmPrincipal
        '
        Me.ClientSize = New System.Drawing.Size(1032, 720)
        Me.Name = "frmPrincipal"
        Me.Text = "Preguntas y respuestas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub

End Class
