Imports System.Data.OleDb

''' <summary>
''' The knowledge base of answers to customers' questions: each answer has the questions it answers.
''' The employee finds the question most like the customer's, can change the answer and sends it by
''' e-mail; the customer's question then joins that answer's questions. New question-and-answer
''' pairs are written in their own panel, and a question (with its answer once it has no other) can
''' be deleted.
''' </summary>
Partial Public Class frmPrincipal

    ''' <summary>
    ''' Number of timer ticks the moving marker takes to go from the clicked cell to the answer box,
    ''' and the divisor for each step's size.
    ''' </summary>
    Private Const PASOS_MOVIMIENTO As Integer = 15

    ''' <summary>
    ''' The customer and the answers are loaded before _isLoaded is set, so a TextChanged raised
    ''' while the form is filling does not run Buscar early. CargarRespuestas already applies the
    ''' search once at the end.
    ''' </summary>
    Private Sub frmPrincipal_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If _formTitle.Length > 0 Then Me.Text = _formTitle
        CargarCliente()
        CargarRespuestas()
        _isLoaded = True
    End Sub

    ''' <summary>The customer the answers go to, when one was given: its name and e-mail.</summary>
    Private Sub CargarCliente()
        lblNomCliente.Text = ""
        ' A code of zero or less means no customer was given. The name label stays empty and the
        ' e-mail box keeps whatever it already holds.
        If _customerCode <= 0 Then Exit Sub
        Using cmd As New OleDbCommand("SELECT nombre, email FROM clientes WHERE codigo_cli = ?", _database.conexion)
            ' OleDb binds "?" placeholders by position, not by name, so the order of AddWithValue
            ' calls must match the order of the placeholders in the SQL. This holds for every
            ' command in this class.
            cmd.Parameters.AddWithValue("codigo_cli", _customerCode)
            Using dr As OleDbDataReader = cmd.ExecuteReader()
                If dr.Read() Then
                    lblNomCliente.Text = dr("nombre").ToString
                    txtEmail.Text = dr("email").ToString
                End If
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Builds the shared query of question rows joined to their answer. The condition is placed
    ''' between the join and ORDER BY, so it must begin with a space, or be "" to get all rows.
    ''' </summary>
    Private Shared Function ConsultaPreguntas(ByVal condicion As String) As String
        Return "SELECT P.codPregunta, P.Pregunta, R.codRespuesta, R.Descripcion FROM ConocimientoPreguntas AS P " &
               "INNER JOIN ConocimientoRespuestas AS R ON P.codRespuesta = R.codRespuesta" & condicion & " ORDER BY P.Pregunta"
    End Function

    ''' <summary>Numbers the rows of a list of questions in the column the grids show as "Nº".</summary>
    Private Shared Function Numerar(ByVal dt As DataTable) As DataTable
        ' Changes the table it is given and returns that same table. For three rows the new column
        ' holds 1, 2 and 3 in the order the query sorted them.
        dt.Columns.Add("indice", GetType(Integer))
        For i As Integer = 0 To dt.Rows.Count - 1
            dt.Rows(i)("indice") = i + 1
        Next
        Return dt
    End Function

    Private Sub CargarRespuestas()
        Dim dt As DataTable = _database.ConsultaBD_DataTable(ConsultaPreguntas(""))
        ' A failed query gives an empty table instead, so the grid still binds and Numerar still
        ' has a table to change.
        If dt Is Nothing Then dt = New DataTable
        _bindingSource.DataSource = Numerar(dt)
        gridRespuestas.DataSource = _bindingSource
        ' The reload replaces the binding source's data, so the current search text is applied
        ' again to keep the list filtered.
        Buscar()
    End Sub

    ''' <summary>The questions answered by one answer.</summary>
    Private Sub CargarPreguntas(ByVal codRespuesta As Long)
        Dim dt As New DataTable
        Using cmd As New OleDbCommand(ConsultaPreguntas(" WHERE R.codRespuesta = ?"), _database.conexion)
            cmd.Parameters.AddWithValue("codRespuesta", codRespuesta)
            Using da As New OleDbDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        gridPreguntas.DataSource = Numerar(dt)
    End Sub

#Region "Buscar y elegir"

    ''' <summary>Keeps the questions or answers that hold the text searched for.</summary>
    Private Sub Buscar()
        _searchText = txtBuscaRespuesta.Text.Trim
        If _searchText.Length = 0 Then
            _bindingSource.Filter = ""
        Else
            ' Single quotes are doubled so the text can sit inside the filter's quoted literal.
            ' For example, "it's" becomes 'it''s'.
            Dim texto As String = _searchText.Replace("'", "''")
            ' Any row whose question or whose answer contains the text anywhere is kept.
            _bindingSource.Filter = "Pregunta LIKE '%" & texto & "%' OR Descripcion LIKE '%" & texto & "%'"
        End If
        ' Records the text the filter now reflects.
        _lastSearchText = _searchText
    End Sub

    Private Sub cmdBuscarRespuesta_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBuscarRespuesta.Click, txtBuscaRespuesta.TextChanged
        ' The same handler serves the button and each keystroke in the box. It is ignored until
        ' loading has finished.
        If _isLoaded Then Buscar()
    End Sub

    Private Sub grid_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles gridRespuestas.CellClick, gridPreguntas.CellClick
        Dim grid As DataGridView = sender
        ' A click on the header row gives RowIndex -1, which is rejected here along with any index
        ' past the last row.
        If e.RowIndex < 0 Or e.RowIndex >= grid.Rows.Count Then Exit Sub
        Dim fila As DataGridViewRow = grid.Rows(e.RowIndex)
        If e.ColumnIndex = 0 Then
            ' The first column of both lists is the delete mark.
            _selectedQuestionId = fila.Cells(2).Value
            lblDescripcion.Text = fila.Cells(3).Value.ToString
            lblInfo.Text = "Se eliminará la pregunta; la respuesta también, si no responde a otra."
            _isConfirmingDelete = True
            frEliminar.Visible = True
            frEliminar.BringToFront()
        Else
            ' Any column other than the delete mark chooses the row's answer. The cell's rectangle
            ' gives the marker its start point.
            ElegirRespuesta(fila, grid.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False), grid)
        End If
    End Sub

    ''' <summary>
    ''' Puts the chosen answer in the box to send, lists the other questions it answers and moves a
    ''' marker from the list to the answer box.
    ''' </summary>
    Private Sub ElegirRespuesta(ByVal fila As DataGridViewRow, ByVal celda As Rectangle, ByVal grid As DataGridView)
        ' The cell positions depend on the grid's column layout, so reordering the grid's columns
        ' changes which values are read here.
        _selectedQuestionId = fila.Cells(2).Value
        _selectedAnswerId = fila.Cells(4).Value
        _currentTitle = fila.Cells(3).Value.ToString
        lblTitRespuesta.Text = _currentTitle
        _pendingAnswerText = fila.Cells(5).Value.ToString
        txtRespuestaCliente.Text = _pendingAnswerText
        lblMensajeEnviado.Visible = False
        ' Choosing a new answer clears the sent state left from the previous one.
        _isMessageSent = False
        frLeyendaPregunta.Visible = False
        frLeyendaRespuesta.Visible = True
        ' The question list is reloaded only when the answer was chosen from the main list. A
        ' click inside the question list leaves that list as it is.
        If grid Is gridRespuestas Then CargarPreguntas(_selectedAnswerId)

        ' Both ends are converted to form coordinates, because the marker label is positioned on
        ' the form, not inside the grid or the answer box's container.
        Dim desde As Point = Me.PointToClient(grid.PointToScreen(celda.Location))
        Dim hasta As Point = Me.PointToClient(txtRespuestaCliente.Parent.PointToScreen(txtRespuestaCliente.Location))
        _movementPosition = desde
        ' With a start of (100, 200) and an end of (400, 50), the steps are 300/15 = 20 and
        ' -150/15 = -10.
        _movementStepX = (hasta.X - desde.X) / PASOS_MOVIMIENTO
        _movementStepY = (hasta.Y - desde.Y) / PASOS_MOVIMIENTO
        _movementStepIndex = 0
        lblMovRespuesta.Text = _currentTitle
        lblMovRespuesta.Location = desde
        lblMovRespuesta.Visible = True
        lblMovRespuesta.BringToFront()
        tmrMovimiento.Start()
    End Sub

    Private Sub tmrMovimiento_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrMovimiento.Tick
        _movementStepIndex += 1
        ' Each position is computed from the start point and the tick count rather than added to
        ' the last one. With the steps of the example, tick 15 lands on (400, 50).
        lblMovRespuesta.Location = New Point(CInt(_movementPosition.X + _movementStepX * _movementStepIndex), CInt(_movementPosition.Y + _movementStepY * _movementStepIndex))
        If _movementStepIndex >= PASOS_MOVIMIENTO Then
            tmrMovimiento.Stop()
            lblMovRespuesta.Visible = False
        End If
    End Sub

#End Region

#Region "Enviar"

    ''' <summary>
    ''' Sends the answer, as it stands in its box, to the e-mail given; the customer's question is
    ''' kept among the questions of that answer.
    ''' </summary>
    Private Sub cmdEnviar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEnviar.Click
        ' Both checks are needed: an answer must be chosen, and its box must not have been emptied
        ' by editing.
        If _selectedAnswerId < 0 Or txtRespuestaCliente.Text.Trim.Length = 0 Then
            MsgBox("Elija antes la respuesta que desea enviar", MsgBoxStyle.Information, "Atención")
            Exit Sub
        End If
        ' The only test of the address is that it contains "@".
        If Not txtEmail.Text.Contains("@") Then
            MsgBox("Escriba el email del cliente", MsgBoxStyle.Information, "Atención")
            txtEmail.Focus()
            Exit Sub
        End If
        Dim correo As New EnvioEmail.EnviarCorreo(_database, _utilities)
        ' The mail is sent with the title and the text as they stand in the box, so edits made to
        ' the answer go to the customer without changing the stored answer.
        correo.EnviarMensajeSimple(txtEmail.Text, _currentTitle, txtRespuestaCliente.Text, _employeeAccess.nombre)

        Dim pregunta As String = txtPreguntaCliente.Text.Trim
        ' The customer's question is stored only when it is not already present with exactly that
        ' text. Both lists are then reloaded so the new question appears.
        If pregunta.Length > 0 AndAlso Not EsPreguntaConocida(pregunta) Then
            GuardarPregunta(pregunta, _selectedAnswerId)
            CargarRespuestas()
            CargarPreguntas(_selectedAnswerId)
        End If
        _isMessageSent = True
        lblMensajeEnviado.Visible = True
    End Sub

    Private Function EsPreguntaConocida(ByVal pregunta As String) As Boolean
        ' This is an exact comparison of the whole text against any stored question, whatever
        ' answer it belongs to.
        Using cmd As New OleDbCommand("SELECT COUNT(*) FROM ConocimientoPreguntas WHERE Pregunta = ?", _database.conexion)
            cmd.Parameters.AddWithValue("Pregunta", pregunta)
            Return CInt(cmd.ExecuteScalar()) > 0
        End Using
    End Function

#End Region

#Region "Nueva, guardar, eliminar"

    Private Sub cmdNuevo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNuevo.Click
        _isNewRecord = True
        _isEditing = True
        ' The new question starts from the customer's question, so it only needs writing once.
        txtPregunta.Text = txtPreguntaCliente.Text
        txtRespuesta.Text = ""
        frNuevaRespuesta.Visible = True
        frNuevaRespuesta.BringToFront()
        frOkCancel.Visible = True
        txtPregunta.Focus()
    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancelar.Click
        TerminarEdicion()
    End Sub

    ''' <summary>
    ''' Clears both flags and hides the new-answer panel and its buttons. Saving and cancelling both
    ''' end here.
    ''' </summary>
    Private Sub TerminarEdicion()
        _isNewRecord = False
        _isEditing = False
        frNuevaRespuesta.Visible = False
        frOkCancel.Visible = False
    End Sub

    ''' <summary>Saves the new answer, signed for the program chosen, and its question.</summary>
    Private Sub cmdGuardar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGuardar.Click
        If txtPregunta.Text.Trim.Length = 0 Or txtRespuesta.Text.Trim.Length = 0 Then
            MsgBox("Escriba la pregunta y su respuesta", MsgBoxStyle.Information, "Atención")
            Exit Sub
        End If
        ' The answer is inserted first, so the question saved next can refer to an answer code
        ' that already exists.
        Dim codRespuesta As Long = SiguienteCodigo("codRespuesta", "ConocimientoRespuestas")
        Using cmd As New OleDbCommand("INSERT INTO ConocimientoRespuestas (codRespuesta, Descripcion, Firma) VALUES (?, ?, ?)", _database.conexion)
            cmd.Parameters.AddWithValue("codRespuesta", codRespuesta)
            cmd.Parameters.AddWithValue("Descripcion", txtRespuesta.Text.Trim)
            ' The signature is taken from whichever option is chosen. Anything other than
            ' optSolver stores "TPV".
            cmd.Parameters.AddWithValue("Firma", IIf(optSolver.Checked, "Solver", "TPV"))
            cmd.ExecuteNonQuery()
        End Using
        GuardarPregunta(txtPregunta.Text.Trim, codRespuesta)
        TerminarEdicion()
        CargarRespuestas()
    End Sub

    Private Sub GuardarPregunta(ByVal pregunta As String, ByVal codRespuesta As Long)
        Using cmd As New OleDbCommand("INSERT INTO ConocimientoPreguntas (codPregunta, Pregunta, codRespuesta) VALUES (?, ?, ?)", _database.conexion)
            ' Each question gets the highest existing code plus one, read just before the insert.
            cmd.Parameters.AddWithValue("codPregunta", SiguienteCodigo("codPregunta", "ConocimientoPreguntas"))
            cmd.Parameters.AddWithValue("Pregunta", pregunta)
            cmd.Parameters.AddWithValue("codRespuesta", codRespuesta)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Function SiguienteCodigo(ByVal campo As String, ByVal tabla As String) As Long
        ' If the largest stored code is 41, the result is 42. An empty table gives a NULL maximum
        ' and so returns 1.
        Dim dt As DataTable = _database.ConsultaBD_DataTable("SELECT MAX(" & campo & ") AS ULTIMO FROM " & tabla)
        If dt Is Nothing OrElse dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)("ULTIMO")) Then Return 1
        Return CLng(dt.Rows(0)("ULTIMO")) + 1
    End Function

    Private Sub cmdCancelarEliminar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancelarEliminar.Click
        _isConfirmingDelete = False
        frEliminar.Visible = False
    End Sub

    ''' <summary>Deletes the question, and its answer when no other question is left for it.</summary>
    Private Sub cmdEliminarProveedor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEliminarProveedor.Click
        _isDeleting = True
        ' The confirmation panel is hidden before any database work starts.
        frEliminar.Visible = False
        Dim codRespuesta As Object
        ' The question's answer code must be read before the question is deleted, because its row
        ' is gone afterwards. It is Nothing when no question has that code.
        Using cmd As New OleDbCommand("SELECT codRespuesta FROM ConocimientoPreguntas WHERE codPregunta = ?", _database.conexion)
            cmd.Parameters.AddWithValue("codPregunta", _selectedQuestionId)
            codRespuesta = cmd.ExecuteScalar()
        End Using
        Using cmd As New OleDbCommand("DELETE FROM ConocimientoPreguntas WHERE codPregunta = ?", _database.conexion)
            cmd.Parameters.AddWithValue("codPregunta", _selectedQuestionId)
            cmd.ExecuteNonQuery()
        End Using
        If codRespuesta IsNot Nothing Then
            ' The NOT EXISTS condition makes this a no-op while any other question still points to
            ' the answer, so only an answer left with no questions is removed.
            Using cmd As New OleDbCommand("DELETE FROM ConocimientoRespuestas WHERE codRespuesta = ? AND NOT EXISTS " &
                                          "(SELECT * FROM ConocimientoPreguntas WHERE ConocimientoPreguntas.codRespuesta = ConocimientoRespuestas.codRespuesta)", _database.conexion)
                cmd.Parameters.AddWithValue("codRespuesta", codRespuesta)
                cmd.ExecuteNonQuery()
            End Using
            ' Refreshes the question list for that answer; it comes back empty when the answer was
            ' removed.
            CargarPreguntas(codRespuesta)
        End If
        CargarRespuestas()
        _isDeleting = False
        _isConfirmingDelete = False
    End Sub

#End Region

#Region "Formato de la respuesta"

    Private Sub cmdNegrita_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNegrita.Click
        ' Xor flips only the bold bit and keeps the other styles. Regular becomes Bold, and a
        ' second click returns it to Regular.
        txtRespuesta.Font = New Font(txtRespuesta.Font, txtRespuesta.Font.Style Xor FontStyle.Bold)
    End Sub

    Private Sub cmdSubrayado_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSubrayado.Click
        ' Underline is toggled the same way, independently of bold.
        txtRespuesta.Font = New Font(txtRespuesta.Font, txtRespuesta.Font.Style Xor FontStyle.Underline)
    End Sub

    Private Sub cmdColorLetra_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColorLetra.Click
        If ColorDialog1.ShowDialog = DialogResult.OK Then txtRespuesta.ForeColor = ColorDialog1.Color
    End Sub

    Private Sub cmdColorFondo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColorFondo.Click
        If ColorDialog1.ShowDialog = DialogResult.OK Then txtRespuesta.BackColor = ColorDialog1.Color
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' The dialog opens on the box's current font, so cancelling it leaves that font unchanged.
        FontDialog1.Font = txtRespuesta.Font
        If FontDialog1.ShowDialog = DialogResult.OK Then txtRespuesta.Font = FontDialog1.Font
    End Sub

#End Region

    Private Sub cmdAyuda_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAyuda.Click
        ' The help file is looked for under the folder the program started from. Process.Start
        ' opens it with the program the system has associated with PDF files.
        Dim pdf As String = Application.StartupPath & "/AYUDAS/preguntas y respuestas.pdf"
        If IO.File.Exists(pdf) Then
            Process.Start(pdf)
        Else
            MsgBox("No existe el archivo de ayuda: 'preguntas y respuestas.pdf'", MsgBoxStyle.Information, "Ayuda no disponible")
        End If
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSalir.Click
        Close()
    End Sub

End Class
