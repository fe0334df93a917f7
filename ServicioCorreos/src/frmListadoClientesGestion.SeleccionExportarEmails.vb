' Loads active rows from ClientesCorreo over OleDb into a grid, drops rows whose address fails
' IsValidEmail, and writes valid addresses per classification into text files. The "marcado" cells
' and the txtEmailsSeleccionados counter are kept in step: cell clicks, select-all and sorting
' change both. The counter's TextChanged handler then shows or hides the copy, show-selected and
' send buttons. During sending, tmrEspera animates a wait panel, and tmrEnvios hides it once
' _sentCount, raised by QueueSendEmails, reaches the recipient count.
Imports System
Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Partial Public Class frmListadoClientesGestion
    Inherits System.Windows.Forms.Form



    Private Sub LoadClientsGrid(sender As Object, e As EventArgs) Handles cmdSoloValidos.Click
        Dim sql As String

        ' The query starts from the stored batch count, and the text "LIMIT n;" is the marker that
        ' the later Replace calls search for.
        sql = "SELECT * FROM ClientesCorreo WHERE activo='Si' LIMIT " & _batchSizeText & ";"

        If Me.TipoProgramaSeleccionado.Length > 0 Then
            If Not Me.TipoProgramaSeleccionado.ToLower.Contains("order by") Then
                ' Clause text held in TipoProgramaSeleccionado is spliced in just before LIMIT,
                ' and text containing "order by" is left out.
                sql = sql.Replace(" LIMIT ", " " & Me.TipoProgramaSeleccionado & " LIMIT ")
            End If
        End If
        ' The extra ";" goes after the marker, so "LIMIT n;" stays intact for the replacements
        ' below.
        sql = sql & " ;"


        If txtNroEnvios.Text.Length > 0 Then
            ' Val reads the leading number, so "20" gives LIMIT 20, "abc" gives LIMIT 0, and CInt
            ' rounds "12.7" to 13.
            sql = sql.Replace("LIMIT " & _batchSizeText & ";", "LIMIT " & CInt(Val(txtNroEnvios.Text)) & ";")
        End If

        'Reemplaza la cantidad de registros
        If txtNroRegistros.Text.Length > 0 Then
            ' This only matches while the query still holds the stored count: with stored "50" and
            ' txtNroEnvios "20", the query stays at LIMIT 20 and only the stored count becomes
            ' this box's value.
            sql = sql.Replace("LIMIT " & _batchSizeText & ";", "LIMIT " & CInt(Val(txtNroRegistros.Text)) & ";")
            ' Keeps this field equal to the requested row count, so the next call's query starts
            ' from "LIMIT n;" with that number.
            _batchSizeText = CStr(CInt(Val(txtNroRegistros.Text)))
        End If

        Dim selectColumns As String = "SELECT ClientesCorreo.*"
        ' The star is qualified with the table name and the rest of the query is unchanged.
        sql = sql.Replace("SELECT *", selectColumns)

        Dim adapter As New OleDb.OleDbDataAdapter(sql, Connection)


        ' Reset empties the dataset so Fill rebuilds DataEnviados instead of appending to the
        ' previous load.
        Me._clientData.Reset()
        adapter.Fill(_clientData, "DataEnviados")
        ' The grid gets its own copy, so the next Reset does not clear the rows it shows.
        Dim table As DataTable = _clientData.Tables("DataEnviados").Copy
        'Valida si los correos son válidos 
        For i As Integer = table.Rows.Count - 1 To 0 Step -1
            ' The loop runs from the last row to the first, so RemoveAt never shifts a row that is
            ' still to be checked.
            If Not IsValidEmail(table.Rows(i)("email").ToString) Then
                table.Rows.RemoveAt(i)
            End If
        Next
        grid_Clientes.DataSource = table
        ArrangeColumns()
        ' Every mark starts blank after binding, so the selection count starts from nothing.
        For Each row As DataGridViewRow In Me.grid_Clientes.Rows
            ' Establecer manualmente el valor de la celda
            row.Cells("marcado").Value = ""
        Next
        Me.txtCantidad.Text = grid_Clientes.Rows.Count
    End Sub

    Public Function IsValidEmail(ByVal email As String) As Boolean
        ' VB compares Nothing as equal to String.Empty, so a null address also returns False here.
        If email = String.Empty Then Return False
        Dim pattern As New Regex("^[-0-9a-zA-Z.+_]+@[-0-9a-zA-Z.+_]+\.[a-zA-Z]{2,}$")
        Dim found As Match = pattern.Match(email)
        Return found.Success
    End Function

    ''' <summary>
    ''' Runs after DataSource is set and needs these columns to exist, putting the mark column first
    ''' and email second.
    ''' </summary>
    Private Sub ArrangeColumns()
        Me.grid_Clientes.Columns("marcado").DisplayIndex = 0
        Me.grid_Clientes.Columns("email").DisplayIndex = 1
        Me.grid_Clientes.Columns("Nombre").DisplayIndex = 2
        Me.grid_Clientes.Columns("Apellido").DisplayIndex = 3
        Me.grid_Clientes.Columns("Empresa").DisplayIndex = 4
        Me.grid_Clientes.Columns("marcado").DisplayIndex = 0
    End Sub

    Private Sub ExportAllEmails(sender As Object, e As EventArgs) Handles cmdCopiarEmails.Click
        ' Copiar correos en un archivo tipo texto
        Dim startupPath As String
        ' The three files go into a "Clientes" folder under the executable's directory, and each
        ' click overwrites them.
        startupPath = System.Windows.Forms.Application.StartupPath
        ' Visitantes
        Me.ExportarCorreosPorTipo(Me.Connection, "Visitantes", System.IO.Path.Combine(startupPath, "Clientes\" & "Visitantes.txt"))
        ' Clientes
        Me.ExportarCorreosPorTipo(Me.Connection, "Clientes", System.IO.Path.Combine(startupPath, "Clientes\" & "Clientes.txt"))
        ' Potenciales
        Me.ExportarCorreosPorTipo(Me.Connection, "Potenciales", System.IO.Path.Combine(startupPath, "Clientes\" & "Potenciales.txt"))

        MessageBox.Show("Archivos de correos copiados en la siguiente dirección: " & startupPath)
    End Sub

    Public Sub ExportarCorreosPorTipo(ByVal con As System.Data.OleDb.OleDbConnection, ByVal tipo As String, ByVal rutaArchivo As String)
        ' Doubling quotes keeps the type inside the SQL literal, so "O'Neil" becomes 'O''Neil'.
        Dim sql As String = "SELECT * FROM ClientesCorreo WHERE clasificacion='" & Replace(tipo, "'", "''") & "'"

        Dim carpetaDestino As String = Path.GetDirectoryName(rutaArchivo)

        ' A bare file name has no directory part, so no folder is created for it.
        If Not String.IsNullOrEmpty(carpetaDestino) AndAlso Not Directory.Exists(carpetaDestino) Then
            Dim created As DirectoryInfo = Directory.CreateDirectory(carpetaDestino)
        End If

        Using command As New OleDb.OleDbCommand(sql, con)
            Dim openedHere As Boolean = False
            ' The connection is opened only when closed, and the flag makes Finally close only
            ' what this method opened, so a caller's open connection stays open.
            If con.State <> ConnectionState.Open Then
                con.Open()
                openedHere = True
            End If
            Try
                Using reader As OleDbDataReader = command.ExecuteReader()
                    ' False overwrites any earlier file, and each valid address becomes one UTF-8
                    ' line.
                    Using writer As New StreamWriter(rutaArchivo, False, Encoding.UTF8)
                        While reader.Read()
                            ' A database null ends up as an empty string, and trimming keeps
                            ' surrounding spaces from failing the regex.
                            Dim email As String = (If(reader("email"), "")).ToString().Trim()
                            ' Empty values and text with quotes or semicolons are skipped before
                            ' the regex check.
                            If email.Length > 0 AndAlso Not email.Contains("'") AndAlso Not email.Contains(";") Then
                                If IsValidEmail(email) Then
                                    writer.WriteLine(email)
                                End If
                            End If
                        End While
                    End Using
                End Using
            Finally
                If openedHere Then
                    con.Close()
                End If
            End Try
        End Using
    End Sub



    Private Sub ClearSelection(sender As Object, e As EventArgs) Handles Button1.Click
        'Lista de correo izquierdo
        txtSeleccionados.Text = ""
        frListaCorreos.Visible = False

    End Sub

    Private Sub ShowSelectedRows(sender As Object, e As EventArgs) Handles cmdMostrarSeleccionados.Click
        'Mostrar solo seleccionados
        For Each row As DataGridViewRow In Me.grid_Clientes.Rows
            ' Only rows whose mark cell holds "X" stay visible.
            If row.Cells("marcado").Value = "X" Then
                row.Visible = True
            Else
                row.Visible = False
            End If
        Next
        ' The show-all button takes the same spot, so the two buttons appear to swap.
        Me.cmdMostrarTodos.Location = cmdMostrarSeleccionados.Location
        cmdMostrarSeleccionados.Visible = False
        cmdMostrarTodos.Visible = True

    End Sub

    Private Sub ShowAllRows(sender As Object, e As EventArgs) Handles cmdMostrarTodos.Click
        For Each row As DataGridViewRow In Me.grid_Clientes.Rows
            row.Visible = True
        Next
        Me.cmdMostrarSeleccionados.Visible = True
        cmdMostrarTodos.Visible = False
    End Sub

    Private Sub ShowWaitPanel(sender As Object, e As EventArgs) Handles cmdEnviarEmail.Click
        frEspera.Visible = True
        Me.tmrEspera.Enabled = True
        ' The wait panel and progress timer start before sending, so the bar moves while
        ' EnviarCorreosGrid runs.
        Me.EnviarCorreosGrid()
    End Sub

    Private Sub DoNothing(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click, cmdAyudaHtml.Click
    End Sub

    Private Sub OnSelectAllChanged(sender As Object, e As EventArgs) Handles chkMarcarTodos.CheckedChanged
        For Each row As DataGridViewRow In Me.grid_Clientes.Rows
            ' Every row gets the same mark, and the counter change below fires UpdateButtonsState.
            row.Cells("marcado").Value = IIf(chkMarcarTodos.Checked, "X", "")
        Next
        If chkMarcarTodos.Checked Then
            txtEmailsSeleccionados.Text = CStr(grid_Clientes.RowCount)
        Else
            txtEmailsSeleccionados.Text = CStr(0)
        End If

    End Sub

    Private Sub UpdateButtonsState(sender As Object, e As EventArgs) Handles txtEmailsSeleccionados.TextChanged

        Dim hasSelection As Boolean = False

        If Me.txtEmailsSeleccionados.Text.Length > 0 Then
            ' A positive count is needed before the copy, show-selected and send buttons are
            ' shown.
            If CInt(txtEmailsSeleccionados.Text) > 0 Then
                hasSelection = True
            End If
        End If

        Me.cmdCopiarEmails.Visible = hasSelection
        Me.cmdMostrarSeleccionados.Visible = hasSelection
        cmdEnviarEmail.Visible = hasSelection
    End Sub

    Private Sub OnClientsGridCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Clientes.CellClick
        ' An empty counter counts as 0, so the first mark gives 1.
        Dim selected As Integer = IIf(Me.txtEmailsSeleccionados.Text.Length = 0, 0, Me.txtEmailsSeleccionados.Text)

        ' Row index -1 is the header, so header clicks never toggle a mark.
        If e.ColumnIndex = grid_Clientes.Columns("marcado").Index And e.RowIndex > -1 Then
            If grid_Clientes.Rows(e.RowIndex).Cells("marcado").Value = "X" Then
                grid_Clientes.Rows(e.RowIndex).Cells("marcado").Value = ""
                ' Changing the counter text fires UpdateButtonsState, so unmarking the last row
                ' hides the buttons.
                txtEmailsSeleccionados.Text = selected - 1
            Else
                grid_Clientes.Rows(e.RowIndex).Cells("marcado").Value = "X"
                txtEmailsSeleccionados.Text = selected + 1
            End If
        ElseIf e.ColumnIndex = grid_Clientes.Columns("marcado").Index And e.RowIndex > -1 Then
            Dim email As String
            email = grid_Clientes.Rows(e.RowIndex).Cells("email").Value
            Dim answer As MsgBoxResult = MsgBox("Actualiza el email " & email & " ?", vbYesNo, "Eliminar")
            If answer = MsgBoxResult.Yes Then
                Dim affected As Integer = Me._database.Update_BD_Local("clientesCorreo", "DELETE", "WHERE email='" & Replace(email, "'", "''") & "'")
                grid_Clientes.Rows.RemoveAt(e.RowIndex)
                txtCantidad.Text = grid_Clientes.Rows.Count
            End If
        ElseIf e.ColumnIndex = grid_Clientes.Columns("email").Index And e.RowIndex > -1 Then
            ' Tomo el email actual
            Dim currentEmail As String
            currentEmail = grid_Clientes.Rows(e.RowIndex).Cells("email").Value

            ' The dialog gets the database, the utilities and the current address, and its
            ' correoNuevo is used only when it returns OK.
            Dim dialog As New frmActualizarCorreo(Me._database, Me.Utils, currentEmail)
            If dialog.ShowDialog() = DialogResult.OK Then

                ' Every row with the old address gets the new one, quotes are doubled in both
                ' values, and the grid cell is then updated to match.
                Dim updated As Integer = Me._database.Update_BD_Local("clientesCorreo", "UPDATE SET email='" & Replace(dialog.correoNuevo, "'", "''") & "'", "WHERE email='" & Replace(currentEmail, "'", "''") & "'")
                grid_Clientes.Rows(e.RowIndex).Cells("email").Value = dialog.correoNuevo


            End If
        End If
    End Sub

    ''' <summary>
    ''' Sorting clears every mark, and the counter box is reset to zero.
    ''' </summary>
    Private Sub ClearAllChecks(sender As Object, e As EventArgs) Handles grid_Clientes.Sorted
        For Each row As DataGridViewRow In Me.grid_Clientes.Rows
            row.Cells("marcado").Value = ""
        Next
        ' Setting "0" fires UpdateButtonsState, which hides the selection buttons.
        Me.txtEmailsSeleccionados.Text = "0"
    End Sub

    Private Sub AdvanceProgress(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        ' Each tick adds 1 and the value wraps from 100 back to 0, so the bar keeps looping during
        ' the wait.
        If progreso.Value = 100 Then
            Me.progreso.Value = 0
        Else
            Me.progreso.Value = Me.progreso.Value + 1
        End If
    End Sub

    Private Sub CheckSendingComplete(sender As Object, e As EventArgs) Handles tmrEnvios.Tick
        ' Once the number of queued sends reaches the recipient count, both timers stop and the
        ' wait panel is hidden.
        If Me._sentCount >= Me.ListaDestinatarios.Count Then
            Me.tmrEnvios.Enabled = False
            frEspera.Visible = False
            Me.tmrEspera.Enabled = False
        End If

    End Sub

    Private Sub QueueSendEmails()
        Dim correo As String = ""
        Dim count As Integer = 0
        For Each item As String In Me.ListaDestinatarios
            correo = item
            Me.EnviarCorreoEnHilo(correo, True)
            count = count + 1
        Next
        ' The counter is raised by the number of calls made: with 3 recipients and a start of 0 it
        ' becomes 3, and the label shows "3 de 3".
        Me._sentCount = Me._sentCount + count
        Me.lblCuentaEnvios.Text = CStr(Me._sentCount) & " de " & CStr(Me.ListaDestinatarios.Count)
    End Sub
End Class
