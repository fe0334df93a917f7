' Handles the main form's events: refreshing and showing a grid of attendance queries, drawing a
' button-like cell, and small focus and visibility changes on the input fields. The refresh button
' and the timer both go through RefrescarConsultasAzure, passing False and True. Each grid row
' carries an AttendanceRecord in its Tag, which the selection handler, GetSelectedQueryId and
' SelectRowById read back. On load the data access object is created before PantallaInicial colors
' the form, builds the view and runs the first refresh. On close the timer is stopped and
' disposed, and _instance is cleared.
Imports System.IO
Imports System.Net
Imports System.Xml
Imports ConexionBD.ConexionBD
Imports Redimensionar
Imports Utilidades

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Upper-cases _mode, treating Nothing as empty, then runs the substring tests in order; the
    ''' first test that matches wins, and a mode that matches none returns "No Soportado".
    ''' </summary>
    Private Function GetModeLabel() As String
        Dim w_modo As String = (If(_mode, "")).ToUpperInvariant()
        If w_modo.Contains("") Then
            Return "Combate"
        ElseIf w_modo.Contains("") OrElse w_modo.Contains("") Then
            Return "Email"
        Else
            Return "No Soportado"
        End If
    End Function

    Private Sub OnRefreshAzureClick(sender As Object, e As EventArgs) Handles btnActualizarAzure.Click
        RefrescarConsultasAzure(False)
    End Sub

    ''' <summary>
    ''' Each tick of tmrActualizarAzure refreshes with True, while the manual button passes False;
    ''' what the flag changes is decided inside RefrescarConsultasAzure.
    ''' </summary>
    Private Sub OnForceRefreshClick(sender As Object, e As EventArgs) Handles tmrActualizarAzure.Tick
        RefrescarConsultasAzure(True)
    End Sub

    Private Sub OnFormClosedDisposeTimer(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The null check covers a timer that was never created; stopping it before Dispose means
        ' no further Tick can start a refresh once the form has closed.
        If tmrActualizarAzure IsNot Nothing Then
            tmrActualizarAzure.Stop()
            tmrActualizarAzure.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string when the status equals either literal, ignoring case, and otherwise
    ''' returns the input unchanged.
    ''' </summary>
    Private Function NormalizeDefaultStatus(w_estado As String) As String
        If String.Equals(w_estado, "", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(w_estado, "", StringComparison.OrdinalIgnoreCase) Then
            Return ""
        Else
            Return w_estado
        End If
    End Function

    Private Function CleanText(w_texto As String) As String
        Dim w_limpio As String

        ' Blank or Nothing input returns early, so the replacements below never run on Nothing.
        If String.IsNullOrWhiteSpace(w_texto) Then Return ""

        ' The literal replacements and regex substitutions run as a fixed chain, each working on
        ' the previous result, so changing their order can change the output.
        w_limpio = w_texto.Replace("", "").Replace("", "").Trim()
        w_limpio = System.Text.RegularExpressions.Regex.Replace(w_limpio, "", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        w_limpio = w_limpio.Replace("", "").Replace("", "")
        w_limpio = System.Text.RegularExpressions.Regex.Replace(w_limpio, "", "")
        w_limpio = System.Text.RegularExpressions.Regex.Replace(w_limpio, "", "")
        w_limpio = System.Text.RegularExpressions.Regex.Replace(w_limpio, "", "")
        w_limpio = System.Text.RegularExpressions.Regex.Replace(w_limpio, "", "")
        w_limpio = System.Text.RegularExpressions.Regex.Replace(w_limpio, "", "")
        Return w_limpio.Trim().Replace("", "")
    End Function

    Private Sub ShowSelectedQueryDetail(sender As Object, e As EventArgs) Handles dgvConsultasAzure.SelectionChanged
        Dim w_registro As AttendanceRecord
        Dim w_consulta As String
        Dim w_respuesta As String

        ' Exits quietly when nothing is selected or the row's Tag holds no AttendanceRecord,
        ' leaving the detail label and text box as they were.
        If dgvConsultasAzure Is Nothing OrElse dgvConsultasAzure.SelectedRows.Count = 0 Then Exit Sub

        w_registro = TryCast(dgvConsultasAzure.SelectedRows(0).Tag, AttendanceRecord)
        If w_registro Is Nothing Then Exit Sub

        lblDetalleAzure.Text = "" & w_registro.QueryNumber.ToString() & "" & NormalizeDefaultStatus(w_registro.Status)

        w_consulta = CleanText(w_registro.QueryText)
        ' A blank response skips CleanText and shows fixed text instead.
        If String.IsNullOrWhiteSpace(w_registro.ResponseText) Then
            w_respuesta = ""
        Else
            w_respuesta = CleanText(w_registro.ResponseText)
        End If

        txtRespuestaAzure.Text = "" & w_consulta & "" & w_respuesta
        ' Resetting the caret to the start keeps the text box showing the beginning of the query
        ' instead of wherever the caret was left.
        txtRespuestaAzure.SelectionStart = 0
        txtRespuestaAzure.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Draws only cells of the "botonReadyForm" column and skips header cells, whose indexes are
    ''' -1; setting e.Handled at the end stops the grid from drawing its default content over the
    ''' button.
    ''' </summary>
    Private Sub PaintHighlightedCell(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvConsultasAzure.CellPainting

        If e.RowIndex < 0 Then Exit Sub
        If e.ColumnIndex < 0 Then Exit Sub

        ' Si NO es tu columna pintada, no hacemos nada especial
        If dgvConsultasAzure.Columns(e.ColumnIndex).Name <> "botonReadyForm" Then Exit Sub

        ' 1) Dejamos que el DataGridView pinte el fondo de la celda (estilo Windows)
        e.PaintBackground(e.CellBounds, True)      ' pintamos solo el background


        ' 2) Margen interior desde bordes y centros
        Dim w_margenInterior As Integer = 3

        ' 3) Rectángulo interior donde se pinta el botón
        Dim w_rectInterior As New Rectangle(e.CellBounds.X + w_margenInterior,
                                        e.CellBounds.Y + w_margenInterior,
                                        e.CellBounds.Width - w_margenInterior * 2 - 1,   ' margen DER/IZQ
                                        e.CellBounds.Height - w_margenInterior * 2 - 1)  ' margen SUP/INF

        ' Example: a 100x24 cell at (0,0) with margin 3 gives a rectangle at (3,3) sized 93x17.
        ' DrawRectangle's outline covers width+1 pixels, so it spans x 3 to 96, and the extra -1
        ' leaves exactly 3 pixels free on the right and bottom too.
        Using w_fondoBoton As New SolidBrush(Color.White)
            e.Graphics.FillRectangle(w_fondoBoton, w_rectInterior)
        End Using


        ' 4) Borde del botón
        Using w_bordeBoton As New Pen(Color.FromArgb(205, 205, 205))
            e.Graphics.DrawRectangle(w_bordeBoton, w_rectInterior)
        End Using

        ' 5) Texto centrado dentro del botón

        TextRenderer.DrawText(
            e.Graphics,
            "botonReadyForm",
            dgvConsultasAzure.Font,
            w_rectInterior,
            Color.Black,
            TextFormatFlags.HorizontalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.VerticalCenter)

        ' 6) Marcamos la celda como pintada
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Returns 0 when there is no selection or no record. SelectRowById, given an Id that no row
    ''' holds, falls back to the first row.
    ''' </summary>
    Private Function GetSelectedQueryId() As Long
        Dim w_registro As AttendanceRecord

        If dgvConsultasAzure Is Nothing OrElse dgvConsultasAzure.SelectedRows.Count = 0 Then Return 0

        w_registro = TryCast(dgvConsultasAzure.SelectedRows(0).Tag, AttendanceRecord)
        If w_registro Is Nothing Then Return 0

        Return w_registro.Id
    End Function

    Private Sub SelectRowById(w_chatIdBuscado As Long)
        Dim w_fila As DataGridViewRow

        If dgvConsultasAzure Is Nothing OrElse dgvConsultasAzure.Rows.Count = 0 Then Exit Sub

        w_fila = Nothing
        ' Linear search by record Id; the first matching row wins and rows without a record are
        ' skipped.
        For Each w_filaActual As DataGridViewRow In dgvConsultasAzure.Rows
            Dim w_registro As AttendanceRecord = TryCast(w_filaActual.Tag, AttendanceRecord)
            If w_registro IsNot Nothing AndAlso w_registro.Id = w_chatIdBuscado Then
                w_fila = w_filaActual
                Exit For
            End If
        Next

        ' When the Id is not found, the first row is selected, so a grid that has rows never ends
        ' up with no selection here.
        If w_fila Is Nothing Then w_fila = dgvConsultasAzure.Rows(0)
        w_fila.Selected = True
        dgvConsultasAzure.CurrentCell = w_fila.Cells("")
        ' The detail is refreshed directly because selecting an already selected row does not
        ' raise SelectionChanged.
        ShowSelectedQueryDetail(dgvConsultasAzure, EventArgs.Empty)
    End Sub

    Private Sub ParseQueryDates(w_textoFecha As String, w_registro As AttendanceRecord)
        Dim w_fechaUtc As Date

        ' AssumeUniversal reads text without an offset as UTC and AdjustToUniversal returns UTC;
        ' the value is then turned into the machine's local time before formatting.
        If Date.TryParse(w_textoFecha, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.AdjustToUniversal Or System.Globalization.DateTimeStyles.AssumeUniversal, w_fechaUtc) Then
            Dim w_fechaLocal As Date = w_fechaUtc.ToLocalTime()
            w_registro.DateText = w_fechaLocal.ToString("")
            w_registro.TimeText = w_fechaLocal.ToString("")
        Else
            ' On a parse failure both fields get fixed text, so values from an earlier parse are
            ' never left behind.
            w_registro.DateText = ""
            w_registro.TimeText = ""
        End If
    End Sub

    Private Function ReadXmlErrorMessage(w_xml As XDocument, w_mensajeOriginal As String) As String
        Dim w_errorAttr As XAttribute

        ' A missing document or root falls back to the original message, as does an attribute that
        ' is absent or blank.
        If w_xml Is Nothing OrElse w_xml.Root Is Nothing Then
            Return w_mensajeOriginal
        End If

        ' XML devuelto por Azure
        w_errorAttr = w_xml.Root.Attribute("")

        If w_errorAttr IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(w_errorAttr.Value) Then
            Return w_errorAttr.Value
        Else
            Return w_mensajeOriginal
        End If
    End Function

    Private Function ReadWebExceptionMessage(w_ex As WebException) As String
        Dim w_texto As String
        Dim w_xml As XDocument

        Try
            If w_ex.Response IsNot Nothing Then
                Using w_reader = New StreamReader(w_ex.Response.GetResponseStream())
                    w_texto = w_reader.ReadToEnd()

                    ' An empty body skips parsing. A body that is not XML makes XDocument.Parse
                    ' throw, and the empty Catch sends control to the standard exception message.
                    If w_texto.Length > 0 Then
                        w_xml = XDocument.Parse(w_texto)
                        Return ReadXmlErrorMessage(w_xml, w_ex.Message)
                    End If

                End Using
            End If
        Catch
            ' Si algo falla al leer el cuerpo, dejamos el mensaje normal
        End Try

        ' Fallback: usamos el mensaje estándar de .NET
        Return w_ex.Message
    End Function

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles cmd_Salir.Click

        Me.Close()

    End Sub

    Private Sub OnFormClosingClearInstance(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Cleared in FormClosing, which runs before FormClosed, so the form stops being reachable
        ' through _instance as soon as closing starts.
        _instance = Nothing

    End Sub

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Instanciamos la conexión con la Base de Datos.
        _dataAccess = New ConexionBD.ConexionBD(_connection, -1L, -1)
        ' The data access object is created before PantallaInicial, which ends by running the
        ' first refresh.
        PantallaInicial()
    End Sub

    Public Sub PantallaInicial()


        Me.BackColor = _colorScheme.ObtenerColor_Barras()
        ' There is no Case Else, so a mode that matches no case keeps lblWA's current text.
        Select Case UCase(_mode)
            Case ""
                ' Actualizamos el texto del WHATSAPP
                lblWA.Text = ""
            Case ""
                ' Actualizamos el texto del EMAIL
                lblWA.Text = ""
            Case ""
                ' Actualizamos el texto del TELÉFONO
                lblWA.Text = ""

        End Select

        Label4.BackColor = _colorScheme.ObtenerColor_Foco()
        Label5.BackColor = _colorScheme.ObtenerColor_Foco()
        Label2.BackColor = _colorScheme.ObtenerColor_Foco()


        ' Alineamos el label del WA a la derecha del todo del anterior:
        lblWA.Left = Label10.Left + Label10.Width

        ' The view is built before the first refresh fills it.
        LoadAzureView()
        RefrescarConsultasAzure(False)

    End Sub

    Private Sub OnFieldGotFocus(sender As Object, e As EventArgs) Handles txtEmail.GotFocus, txtTelefono.GotFocus, txtConsulta.GotFocus
        ' sender is typed as Object, so setting BackColor on it is late-bound and needs Option
        ' Strict Off; it works for any of the three text boxes.
        sender.BackColor = Color.Khaki
    End Sub

    Private Sub OnFieldLostFocus(sender As Object, e As EventArgs) Handles txtEmail.LostFocus, txtTelefono.LostFocus, txtConsulta.LostFocus
        sender.BackColor = Color.White
    End Sub

    Private Sub UpdatePanel2Visibility(sender As Object, e As EventArgs) Handles optConsulta.CheckedChanged, optAveria.CheckedChanged
        ' This handler only ever shows Panel2; unchecking both options does not hide it again.
        If optConsulta.Checked = True Or optAveria.Checked = True Then
            Panel2.Visible = True
        End If
    End Sub


    Public Function IsValidEmail(ByVal email As String) As Boolean
        ' Vacio 
        If email = String.Empty Then Return False

        Dim parser As New System.Text.RegularExpressions.Regex("")

        Dim r As System.Text.RegularExpressions.Match

        r = parser.Match(email)


        ' The address counts as valid when the pattern produced a match with at least one capture.
        Return r.Captures.Count <> 0
    End Function


    Private Sub OnConsultaTextChanged(sender As Object, e As EventArgs) Handles txtConsulta.TextChanged
        ' Panel3 appears on the first character typed; clearing the text does not hide it and only
        ' puts focus back in txtConsulta.
        If txtConsulta.Text.Length > 0 Then
            Panel3.Visible = True
        Else
            txtConsulta.Focus()
        End If
    End Sub


End Class
