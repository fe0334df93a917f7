' Fetches a list of queries from a remote web service as XML, fills the dgvConsultasAzure grid
' with them and lets the user send one row back to the service from a button-like column.
' ReloadAzureQueriesAsync downloads the list. dgvConsultasAzure_CellClick confirms the user's
' choice and calls SendQueryToAzureAsync, which posts the row's Id and then reloads the grid. Both
' requests build their URLs from the trimmed keyword and the concatenated _diskName and
' _procedureName. The _recargando flag is shared state, so a reload requested while one is running
' is dropped.
#Region "Imports"
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Net
Imports System.Net.Mail
Imports System.Text
Imports Utilidades
Imports System.Management
Imports Resources
#End Region

Partial Public Class frmPrincipal
    Inherits Form

#Region " Métodos "

#Region " Métodos extra "

#Region " Actualización WebService Azure "

    Private Async Function ReloadAzureQueriesAsync(forceRefresh As Boolean) As Task
        ' The _recargando flag stops a second reload from starting while one is running. A call
        ' made during a reload returns at once and does nothing.
        If _recargando OrElse dgvConsultasAzure Is Nothing Then Return

        Dim keyword As String = GetKeyword().Trim()
        Dim period As String = (_diskName & _procedureName).Trim()
        ' Both parts must be non-empty after trimming, or the method returns before setting the
        ' flag or disabling the button.
        If keyword.Length = 0 OrElse period.Length = 0 Then Return

        _recargando = True
        If btnActualizarAzure IsNot Nothing Then btnActualizarAzure.Enabled = False

        Try
            Try
                ' This sets the security protocol for the whole process, not just this client.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim endpoint As String = StringTable.DecodeString(13354) & Uri.EscapeDataString(keyword) & StringTable.DecodeString(13578) & Uri.EscapeDataString(period)

                Dim payload As String
                Using client As New WebClient()
                    client.Encoding = Encoding.UTF8
                    payload = Await client.DownloadStringTaskAsync(New Uri(endpoint))
                End Using

                Dim document As XDocument = XDocument.Parse(payload)
                ' The root must carry the expected status attribute value. Otherwise the thrown
                ' exception reaches the outer Catch with a message taken from the document by
                ' ReadXmlErrorMessage.
                If document.Root Is Nothing OrElse CStr(document.Root.Attribute(StringTable.DecodeString(13112))) <> StringTable.DecodeString(13117) Then
                    Throw New ApplicationException(ReadXmlErrorMessage(document, StringTable.DecodeString(13609)))
                End If

                ' The selected Id is read before Rows.Clear so that SelectRowById can select the
                ' same record again after the rebuild.
                Dim idSeleccionado As Long = GetSelectedQueryId()
                dgvConsultasAzure.Rows.Clear()

                For Each currentElement As XElement In document.Root.Elements(StringTable.DecodeString(13682))
                    Dim entry As New AttendanceRecord()
                    ' If the attribute is missing or not numeric, TryParse leaves Id (and UserId
                    ' on the next line) at 0 instead of throwing.
                    Long.TryParse(CStr(currentElement.Attribute(StringTable.DecodeString(13699))), entry.Id)
                    Integer.TryParse(CStr(currentElement.Attribute(StringTable.DecodeString(13187))), entry.UserId)

                    entry.Name = CStr(currentElement.Attribute(StringTable.DecodeString(13704)))
                    entry.Status = CStr(currentElement.Attribute(StringTable.DecodeString(13713)))
                    ParseQueryDates(CStr(currentElement.Attribute(StringTable.DecodeString(13726))), entry)
                    ' A missing child element becomes an empty string, so the Replace calls below
                    ' never receive Nothing.
                    entry.QueryText = If(currentElement.Element(StringTable.DecodeString(12876)) Is Nothing, "", currentElement.Element(StringTable.DecodeString(12876)).Value)
                    entry.ResponseText = If(currentElement.Element(StringTable.DecodeString(13743)) Is Nothing, "", currentElement.Element(StringTable.DecodeString(13743)).Value)

                    Dim resumen As String = entry.QueryText.Replace(StringTable.DecodeString(580), StringTable.DecodeString(3472)).Replace(StringTable.DecodeString(577), StringTable.DecodeString(3472)).Trim()
                    ' Long summaries are cut to 69 characters plus a suffix, so a 100-character
                    ' query shows its first 69 characters and then the suffix. A 72-character
                    ' query is kept whole.
                    If resumen.Length > 72 Then resumen = resumen.Substring(0, 69) & StringTable.DecodeString(13762)

                    Dim rowIndex As Integer = dgvConsultasAzure.Rows.Add(entry.UserId,
                                                                         entry.QueryDate,
                                                                         entry.QueryTime,
                                                                         resumen,
                                                                         NormalizeDefaultStatus(entry.Status),
                                                                         StringTable.DecodeString(973)
                                                                         )
                    Dim row As DataGridViewRow = dgvConsultasAzure.Rows(rowIndex)
                    ' The full record lives in the row's Tag, and dgvConsultasAzure_CellClick
                    ' reads it back from there.
                    row.Tag = entry

                    Dim cell As DataGridViewCell = row.Cells(StringTable.DecodeString(12040))
                    ' The status is compared without regard to case. A match colours the cell
                    ' green and every other status colours it blue.
                    If String.Equals(entry.Status, StringTable.DecodeString(509), StringComparison.OrdinalIgnoreCase) Then
                        cell.Style.BackColor = Color.FromArgb(220, 245, 226)
                        cell.Style.SelectionBackColor = Color.FromArgb(198, 235, 207)
                    Else
                        cell.Style.BackColor = Color.FromArgb(218, 237, 252)
                        cell.Style.SelectionBackColor = Color.FromArgb(197, 225, 248)
                    End If
                Next

                SelectRowById(idSeleccionado)
                If dgvConsultasAzure.Rows.Count = 0 Then txtRespuestaAzure.Text = StringTable.DecodeString(13769)
            Catch ex As Exception
                ' When forceRefresh is True, the error label is left untouched, so a failed reload
                ' after a successful send does not overwrite the success message.
                If Not forceRefresh Then
                    lblEstadoAzure.ForeColor = Color.Firebrick
                    lblEstadoAzure.Text = StringTable.DecodeString(13888)
                End If
            End Try
        Finally
            ' The Finally runs after success, a caught error or an early exit inside the Try, so
            ' the flag and the button are always restored.
            _recargando = False
            If btnActualizarAzure IsNot Nothing Then btnActualizarAzure.Enabled = True
        End Try
    End Function

    Private Async Function SendQueryToAzureAsync(record As AttendanceRecord) As Task
        If record Is Nothing Then Return

        Dim primarySearch As String = GetKeyword().Trim()
        Dim secondarySearch As String = (_diskName & _procedureName).Trim()
        ' The numeric Id is inserted as is, while both search strings are URL-escaped.
        Dim requestUrl As String = StringTable.DecodeString(13959) & record.Id.ToString() & StringTable.DecodeString(14171) & Uri.EscapeDataString(primarySearch) & StringTable.DecodeString(13578) & Uri.EscapeDataString(secondarySearch)

        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

            Dim responseXml As String
            Using client As New WebClient()
                client.Encoding = Encoding.UTF8
                ' The request body is empty, so everything the service needs travels in the URL.
                responseXml = Await client.UploadStringTaskAsync(New Uri(requestUrl), StringTable.DecodeString(14186), "")
            End Using

            Dim document As XDocument = XDocument.Parse(responseXml)
            If document.Root Is Nothing OrElse CStr(document.Root.Attribute(StringTable.DecodeString(13112))) <> StringTable.DecodeString(13117) Then
                Throw New ApplicationException(ReadXmlErrorMessage(document, StringTable.DecodeString(14199)))
            End If

            lblEstadoAzure.ForeColor = Color.FromArgb(31, 122, 72)
            lblEstadoAzure.Text = StringTable.DecodeString(14264)

            ' The reload runs with forceRefresh True. If a reload is already in progress, this
            ' call returns without refreshing.
            Await ReloadAzureQueriesAsync(True)
        Catch ex As Exception
            ' Errors from the request, the XML parse or the status check end up here. Reload
            ' errors never do, because the reload catches its own.
            MessageBox.Show(StringTable.DecodeString(14335) & ex.Message, StringTable.DecodeString(12435), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Function

    Private Async Sub dgvConsultasAzure_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvConsultasAzure.CellClick
        ' Header clicks report an index of -1 and are ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        ' Only clicks in the action column continue. Its name matches the text written into each
        ' of its cells when the rows are added.
        If dgvConsultasAzure.Columns(e.ColumnIndex).Name <> StringTable.DecodeString(973) Then Return

        Dim record As AttendanceRecord = TryCast(dgvConsultasAzure.Rows(e.RowIndex).Tag, AttendanceRecord)
        If record Is Nothing Then Return

        ' The confirmation shows the row's UserId. The query is sent only if the user answers Yes.
        If MessageBox.Show(StringTable.DecodeString(14404) & record.UserId.ToString() & StringTable.DecodeString(14467), StringTable.DecodeString(14502), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Await SendQueryToAzureAsync(record)
        End If
    End Sub

#End Region

#End Region
#End Region

End Class
