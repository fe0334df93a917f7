' Handles the incident lists on the main form. It loads incidents closed during the last year into
' a grid with readable state and type labels. Clicks on the incidents grid either drop an incident
' from the non-priority list or open its detail dialog, and either path reloads the grid through
' cargarIncidencias on success. It also hands out the next incident number from the constantes
' table and opens the help PDF. Queries are built as SQL text and run through cBD, whose positive
' idCliente and tienda narrow the results.
Imports System.Data.OleDb

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

#Region "Variables"

    Private Sub CargarIncidenciasCerradas()
        ' Joins incidents to their work order and user, keeps only rows of the current
        ' TareasEmpresariales mode, and limits fechaCierre to the span from one year ago up to
        ' now, formatted with FORMATO_MY_SQL between # date delimiters.
        Dim SQL As String = "SELECT DISTINCT incidencias.*, usuarios.nombre, ordenesTrabajo.observacionesAnteriores, ordenesTrabajo.idOrdenTrabajo " _
                          & " , iif(ordenesTrabajo.entregadoCliente, 'Entregado a cliente', 'No entregado a cliente') as estadoEntrega" _
                          & " FROM (incidencias INNER JOIN ordenesTrabajo ON incidencias.idOrdenTrabajo = ordenesTrabajo.idOrdenTrabajo) INNER JOIN usuarios ON incidencias.idUsuario = usuarios.idUsuario" _
                          & " WHERE incidencias.tareaEmpresarial=" & TareasEmpresariales _
                          & " AND fechaCierre BETWEEN #" & Format(DateTime.Now.AddYears(-1), FORMATO_MY_SQL) & "# AND #" & Format(DateTime.Now, FORMATO_MY_SQL) & "# "
        ' The incident or its work order must belong to the client, and so must the user; the
        ' store filter is applied only inside the client filter.
        If cBD.idCliente > 0 Then
            SQL += " AND (incidencias.idCliente=" & cBD.idCliente & " OR ordenesTrabajo.idCliente = " & cBD.idCliente & ") AND usuarios.idCliente=" & cBD.idCliente
            If cBD.tienda > 0 Then
                SQL += " AND (incidencias.tienda=" & cBD.tienda & " OR ordenesTrabajo.tienda = " & cBD.tienda & ") AND usuarios.tienda=" & cBD.tienda
            End If
        End If

        ' Newest closures come first.
        SQL += " ORDER BY fechaCierre DESC"

        Dim dt As DataTable = cBD.ConsultaBD_DataTable(SQL)
        For Each row As DataRow In dt.Rows
            ' Numeric codes are replaced by labels in place, so the grid shows text; a code
            ' matching none of the constants keeps its original value.
            If row("estado") = ESTADO_INCIDENCIA_ABIERTA Then
                row("Estado") = "Abierta"
            ElseIf row("estado") = ESTADO_INCIDENCIA_DELEGADA Then
                row("Estado") = "Delegada"
            ElseIf row("estado") = ESTADO_INCIDENCIA_CERRADA Then
                row("Estado") = "Cerrada"
            End If

            If row("tipo") = TIPO_INCIDENCIA_INTERNA Then
                row("Tipo") = "Interna"
            ElseIf row("tipo") = TIPO_INCIDENCIA_EXTERNA Then
                row("Tipo") = "Externa"
            ElseIf row("tipo") = TIPO_INCIDENCIA_REA Then
                row("Tipo") = "REA"
            End If
        Next
        gridIncidenciasCerradas.DataSource = dt

    End Sub

#End Region

#Region "Eventos"

    Private Sub EnterTextBox(sender As Object, e As EventArgs) Handles txtDescripcion.GotFocus
        sender.BackColor = Color.Yellow
    End Sub

    Private Sub LeaveTextBox(sender As Object, e As EventArgs) Handles txtDescripcion.LostFocus
        sender.BackColor = Color.White
    End Sub

    Private Sub gridIncidencias_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridIncidencias.CellClick
        ' RowIndex is -1 for the header row, so header clicks are ignored.
        If e.RowIndex > -1 And gridIncidencias.Rows.Count > 0 Then
            Dim row As DataGridViewRow = gridIncidencias.Rows(e.RowIndex)
            ' The Eliminar column only removes the incident from the non-priority list after
            ' confirmation; any other column opens the detail window.
            If e.ColumnIndex = gridIncidencias.Columns("Eliminar").Index Then
                Dim res As MsgBoxResult = MsgBox("¿Está seguro que desea quitar la incidencia nº " & row.Cells("numero").Value _
                                                & vbCrLf & "del listado " & row.Cells("Incidencias").Value _
                                                & vbCrLf & "Al pulsar sobre SI, la incidencia quedará eliminada del listado, pero podrá ser visualizada en la pantalla de " _
                                                & IIf(TareasEmpresariales, "Tareas empresariales", "Incidencias") & ".", _
                                                vbYesNo, "Quitar incidencia - " & IIf(TareasEmpresariales, "Tareas empresariales", "Incidencias"))
                If res = vbYes Then
                    ' The grid is reloaded only when the delete reports exactly 1.
                    If DeleteNoPrioritaria(row) = 1 Then
                        cargarIncidencias()
                    End If
                End If
            Else
                Dim ventana As New frmMostrarDescripcion(row)
                ' The detail dialog returns Yes to signal a change that needs a reload.
                If ventana.ShowDialog = Windows.Forms.DialogResult.Yes Then
                    cargarIncidencias()
                End If
            End If

        End If
    End Sub

    Private Function DeleteNoPrioritaria(ByVal row As DataGridViewRow) As Object
        Dim idIncidencia As Long = row.Cells("numero").Value
        Return cBD.Delete_BD_Local("incidenciasNoPrioritarias", "idIncidencia=" & idIncidencia)
    End Function

    ''' <summary>
    ''' Returns the stored nextIncidencia, or 0 when it is null or no row exists, and writes the
    ''' value plus one back. For example, a stored 41 returns 41 and leaves 42. Reading and writing
    ''' are separate statements.
    ''' </summary>
    Private Function ObtenerIncidencia() As Long
        Dim idIncidencia As Long = 0
        Dim consultaIncidencia As String = "SELECT nextIncidencia FROM constantes"
        If cBD.idCliente > 0 Then
            consultaIncidencia += " WHERE idCliente=" & cBD.idCliente
        End If
        Dim res As OleDbDataReader = cBD.ConsultaBD(consultaIncidencia)

        If res.Read Then
            idIncidencia = IIf(IsDBNull(res("nextIncidencia")), 0, res("nextIncidencia"))
            cBD.Update_BD_Local("constantes", "nextIncidencia=" & (idIncidencia + 1) & "", "")
        End If
        res.Close()

        Return idIncidencia
    End Function
    ''' <summary>
    ''' The help file depends on the mode and is looked up in lower case under the Ayuda folder of
    ''' the startup path. A missing file shows its name and folder instead.
    ''' </summary>
    Private Sub cmdAyuda_Click(sender As System.Object, e As System.EventArgs) Handles cmdAyuda.Click
        Dim nombrePdf As String = "incidenciasNoPrioritarias"
        If TareasEmpresariales Then nombrePdf = "descripcionFormularios"

        If IO.File.Exists(Application.StartupPath & "\Ayuda\" & LCase(nombrePdf) & ".pdf") Then
            Process.Start(Application.StartupPath & "\Ayuda\" & LCase(nombrePdf) & ".pdf")
        Else
            MsgBox("No ha instalado el documento de ayuda." + vbCrLf + "El nombre del archivo es: " + LCase(nombrePdf) + vbCrLf + "Este se encuentra en la carpeta donde se ha realizado la instalación." + vbCrLf + vbCrLf + "La carpeta predeterminada es: " + Application.StartupPath + ".", vbOKOnly + vbInformation, "Manual de Usuario")
        End If
    End Sub

#End Region

End Class
