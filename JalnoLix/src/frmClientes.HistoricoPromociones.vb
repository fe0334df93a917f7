' Backs the client form's history tab by switching panels, reacting to double-clicks in the
' history grid and saving promotions and send-history rows. A double-click on the Asunto column
' opens a record editor and, on OK, writes priority and state back into the row and re-derives its
' type label and priority colour. A double-click on the Promociones column opens a promotion
' selector and, on OK, saves the promotion, applies it to the clicked row's client and logs a
' history entry. Every database step goes through the shared conn object, and the employee in db
' signs saved promotions and history rows.
Namespace Global.Clientes
Partial Public Class frmClientes

#Region "Declaraciones"
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Employee whose nombre is stored with a new promotion and whose codigo is stored with each
    ''' history entry.
    ''' </summary>
    Dim db As PermisosEmpleado.PermisosEmpleado
    ''' <summary>
    ''' When true, ComprobarPromocionAplicada uses a different select column list.
    ''' </summary>
    Dim esAltaCliente As Boolean
    ''' <summary>
    ''' When empty, ComprobarPromocionAplicada clears the table prefix and uses the NU field names
    ''' instead of the LU ones.
    ''' </summary>
    Dim origenLlamada As String

#End Region

#Region "Eventos Menu Tab Historico"

    ''' <summary>
    ''' Verifica si una Promocion ya ha sido aplicada a un cliente
    ''' </summary>
    ''' <param name="pCodigo"></param>
    ''' <returns></returns>
    Private Function ComprobarPromocionAplicada(pCodigo As Long) As Boolean
        Dim resultado As Boolean = False
        Dim tablaOri As String = "clientes"
        Dim campoCodigo As String = "LUCodigo"
        Dim campoPromo As String = "LUCodPromo"
        ' An empty origenLlamada swaps the clientes/LU names for an empty prefix and NU names, so
        ' one query shape serves both sources.
        If origenLlamada = "" Then
            tablaOri = ""
            campoCodigo = "NUCodigo"
            campoPromo = "NUCodPromo"
        End If

        Dim sConn As String = ""
        Dim filtroCliente As String = ""
        ' A negative conn.idCliente means no client filter, and tienda is only added when a client
        ' filter already exists.
        If conn.idCliente > -1 Then
            filtroCliente = filtroCliente & "" & conn.idCliente
            If conn.tienda > -1 Then filtroCliente = filtroCliente & "" & conn.tienda
        End If
        Dim camposSelect As String = tablaOri & "" & campoCodigo & "" & tablaOri & ""
        If esAltaCliente Then camposSelect = "" & tablaOri & "" & campoCodigo & "" & tablaOri & ""
        ' The query is assembled from the prefix, column list and filter, with pCodigo as the last
        ' fixed piece before the optional client and store conditions.
        sConn = "" & camposSelect & "" & tablaOri & "" & tablaOri & "" & tablaOri & "" & tablaOri & "" & tablaOri & "" & tablaOri & "" & tablaOri & "" & tablaOri & "" & tablaOri & "" & filtroCliente & "" & tablaOri & "" & tablaOri & "" & campoCodigo & "" & pCodigo
        If conn.idCliente > -1 Then
            sConn = sConn & "" & tablaOri & "" & conn.idCliente
            If conn.tienda > -1 Then sConn = sConn & "" & tablaOri & "" & conn.tienda
        End If
        sConn = sConn & "" & tablaOri & ""
        Dim lector As OleDb.OleDbDataReader = conn.ConsultaBD(sConn)
        ' Every returned row is scanned, and the result turns True if any non-null value contains
        ' the character "0"; with no rows it stays False.
        While lector.Read()
            If Not IsDBNull(lector("")) Then
                If lector("").ToString.Contains("0") Then
                    resultado = True
                End If
            End If
        End While
        lector.Close()
        Return resultado
    End Function

    Private Sub tsbPagos_Click(sender As Object, e As EventArgs)
        ' Shows the payments panel and hides the albaranes register panel.
        frPagos.Visible = True
        frRegistroAlbaranes.Visible = False
    End Sub

    Private Sub tsbHistorico_Click(sender As Object, e As EventArgs)
        AbrirHistorico()
        ' The new grid takes the old grid's position and replaces it on screen once AbrirHistorico
        ' has run.
        gridAzureNuevo.Location = gridAzure.Location
        gridAzureNuevo.Visible = True
        gridAzure.Visible = False
    End Sub

    Private Sub gridAzure_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        ' Header clicks give a negative RowIndex and are ignored.
        If e.RowIndex >= 0 Then
            Dim row As DataGridViewRow = sender.Rows(e.RowIndex)
            row.Cells("").Selected = True
            row.Cells("LiCodigo").Selected = True
            'Si es clicado en Asunto
            If e.ColumnIndex = sender.Columns("Asunto").Index Then
                Dim esLocal As Boolean = False
                Dim cod As String = row.Cells("Codigo").Value.ToString
                'Apertura de registros de Albaranes
                If cod.Contains("A-") Then
                    ' A code such as "A-57" becomes "57"; esLocal is then set only if the full
                    ' Codigo text does not contain "control" in any case.
                    cod = cod.Split("-")(1)
                    'Si es un albaran apertura del mismo desde registro
                    If Not LCase(row.Cells("Codigo").Value.ToString).Contains("control") Then
                        esLocal = True
                    End If
                End If

                Dim FrModificarRegistro As New VisorRegistros.frmModificarRegistro(conn, esLocal, cod, row.Cells("LiCodigo").Value, row.Cells("Categoria").Value, row.Cells("Asunto").Value, row.Cells("").Value, row.Cells("").Value, row.Cells("FechaCreacion").Value, row.Cells("").Value, row.Cells("").Value, row.Cells("Tipo").Value, row.Cells("CodAlba").Value, True)
                ' Grid values are updated only when the editor closes with OK.
                If (FrModificarRegistro.ShowDialog()) = Windows.Forms.DialogResult.OK Then
                    ' The editor returns priority in txtEstado.Tag and state in
                    ' txtTipoLicencia.Tag.
                    sender.Rows(e.RowIndex).Cells("PrioridadRegistro").Value = FrModificarRegistro.txtEstado.Tag
                    sender.Rows(e.RowIndex).Cells("EstadoRegistro").Value = FrModificarRegistro.txtTipoLicencia.Tag
                    ' Maps state to its type label, for example 3 gives "RECLAMACION"; states 6, 7
                    ' or any unlisted value leave Tipo unchanged.
                    Select Case row.Cells("EstadoRegistro").Value
                        Case 0
                            row.Cells("Tipo").Value = "SOLICITUD"
                        Case 1
                            row.Cells("Tipo").Value = "INCIDENCIA"
                        Case 2
                            row.Cells("Tipo").Value = "CONSULTA"
                        Case 3
                            row.Cells("Tipo").Value = "RECLAMACION"
                        Case 4
                            row.Cells("Tipo").Value = "AVISO"
                        Case 5
                            row.Cells("Tipo").Value = "PERSONAL"
                        Case 8
                            row.Cells("Tipo").Value = "OTROS"
                    End Select
                    ' Priority 1, 2 and 3 colour the cell yellow, green and red; other values keep
                    ' the current colour.
                    Select Case row.Cells("PrioridadRegistro").Value
                        Case 1
                            row.Cells("PrioridadRegistro").Style.BackColor = Color.Yellow
                        Case 2
                            row.Cells("PrioridadRegistro").Style.BackColor = Color.Green
                        Case 3
                            row.Cells("PrioridadRegistro").Style.BackColor = Color.Red
                    End Select
                End If
                'Si es clicado En Promociones
            ElseIf e.ColumnIndex = sender.Columns("Promociones").Index Then
                Dim frSelPromocion As New frmSelPromocion(bote.BackColor)
                If frSelPromocion.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Tipo is 1 for a stepped promotion (optEscalonado checked) and 2 otherwise,
                    ' matching the branch in GuardarPromocionClienteCentral.
                    Dim tipo As Integer = 1
                    If frSelPromocion.optEscalonado.Checked Then
                        tipo = 1
                    Else
                        tipo = 2
                    End If
                    ' The code returned by GuardarPromocion links the promotion to the client in
                    ' the next call.
                    Dim codigo As Long = GuardarPromocion(frSelPromocion.dtpDesde.Value, frSelPromocion.dtpHasta.Value, tipo, frSelPromocion.txtDescuento.Text, frSelPromocion.txtHoras.Text, frSelPromocion.txtObservaciones.Text, db.nombre)

                    ' The discount and hours text boxes are passed to Double and Long parameters,
                    ' so they are converted on the call.
                    GuardarPromocionClienteCentral(row, codigo, tipo, frSelPromocion.dtpDesde.Value, frSelPromocion.dtpHasta.Value, frSelPromocion.txtDescuento.Text, frSelPromocion.txtHoras.Text)
                    ' A discount of "10" is logged as "Creada Promocion de descuento 10%" against
                    ' this form's client code.
                    GuardarHistoricoEnvios(Me.codigo, "Clientes", txtEmail.Text, "Creada Promocion de descuento " & frSelPromocion.txtDescuento.Text & "%", db.codigo)
                End If
            End If
        End If
    End Sub

    Public Sub GuardarHistoricoEnvios(codDestinatario As Long, tipoDestinatario As String, direccion As String, descripcion As String, codEmpleado As Long)
        ' The insert relies on the column order of clihistoricoenvios, and its first value is the
        ' next code from ultimoCodigoHistoricoEnvios.
        Dim sConn = "insert into clihistoricoenvios values (" & ultimoCodigoHistoricoEnvios() & ","
        sConn = sConn & "'" & codDestinatario & "',"
        ' Single quotes in text values are doubled so they stay inside the SQL string literals.
        sConn = sConn & "'" & Replace(tipoDestinatario, "'", "''") & "',"
        sConn = sConn & "'" & Replace(direccion, "'", "''") & "',"
        ' Date and time are stored as separate text values, the date as dd/MM/yyyy.
        sConn = sConn & "'" & Date.Now.ToString("dd/MM/yyyy") & "',"
        sConn = sConn & "'" & Date.Now.ToShortTimeString & "',"
        sConn = sConn & "'" & Replace(descripcion, "'", "''") & "',"
        sConn = sConn & "'" & codEmpleado & "')"
        Dim Afectadas = conn.Insert_BD_Local("clihistoricoenvios", sConn, "")
    End Sub

    ''' <summary>
    ''' Returns the highest EMCodHisto stored plus one and writes that value to MaxCodigo in
    ''' controles, e.g. a maximum of 41 returns 42 and stores 42.
    ''' </summary>
    Private Function ultimoCodigoHistoricoEnvios() As Long
        Dim resultado As Long = 1
        Dim sConn = "select MAX(EMCodHisto) as Maximo from clihistoricoenvios"
        Dim lector As OleDb.OleDbDataReader = conn.ConsultaBD(sConn)
        Dim leido As Boolean = lector.Read()
        ' On an empty table MAX returns NULL, so the result stays 1 and controles is still set to
        ' 1 because a row was read.
        If leido AndAlso Not IsDBNull(lector("Maximo")) Then resultado = CLng(lector("Maximo")) + 1
        lector.Close()
        If leido Then
            Dim Afectadas = conn.Update_BD_Local("controles", "MaxCodigo=" & resultado & "", "TipoControl='clihistoricoenvios'")
        End If
        Return resultado
    End Function

    Private Sub GuardarPromocionClienteCentral(row As DataGridViewRow, codigoPromo As Long, tipoPromo As Integer, desdePromo As Date, hastaPromo As Date, descuentoPromo As Double, horasPromo As Long)
        Dim codigo As String = row.Cells("Codigo").Value
        Dim tipo_codigo As Integer = row.Cells("CodAlba").Value
        Dim codigoSinControl As String = ""
        Dim TABLA As String = ""
        ' A row code "57" becomes "CL-57" for checking and applying the promotion.
        codigoSinControl = "CL-" & codigo
        ' CCvalor applied to the row's CodAlba value decides which table receives the
        ' client-promotion link.
        If CCvalor(tipo_codigo) Then
            TABLA = "clientes"
        Else
            TABLA = "nineNieve"
        End If

        Dim resultado As Boolean = ComprobarPromocion(codigoPromo, codigoSinControl)

        ' Type 1 applies a stepped promotion using only the end date; any other type applies a
        ' dynamic one with dates, discount and hours.
        If tipoPromo = 1 Then
            AplicarPromocionEscalonada(codigoPromo, tipoPromo, codigoSinControl, tipo_codigo, hastaPromo)
        Else
            AplicarPromocionDinamica(codigoPromo, codigoSinControl, tipo_codigo, desdePromo, hastaPromo, descuentoPromo, horasPromo, tipoPromo)
        End If

        ' The link row is saved with the unprefixed code after the promotion has been applied.
        Dim guardado As Boolean = GuardarPromocionCliente(TABLA, codigo, tipo_codigo, codigoPromo, desdePromo, hastaPromo, tipoPromo, descuentoPromo, horasPromo)
    End Sub


#End Region


End Class
End Namespace
