Imports Utilidades.Utilidades1

Partial Public Class frmHistoricoDistribucion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This connection serves the query and insert in c9c49dc0314830157d3679a47a15f1497 and is
    ''' passed on to frmModificar.
    ''' </summary>
    Dim c8c325b12392febcfa2a4701dd2b933cf As ConexionBD.ConexionBD

    Dim c977c2c1fdd746ee3efecac75a3da0dd3 As Utilidades.Utilidades1
    ''' <summary>
    ''' When True, the Modificar button just closes the form with DialogResult.Cancel.
    ''' </summary>
    Dim c2a2fb19216e381a3f09583d8cdaf04c5 As Boolean
    ''' <summary>
    ''' This is the sale type text. It decides whether editing asks for confirmation and which
    ''' tutorial cmdYoutube opens.
    ''' </summary>
    Dim c7bc727e056e11863bcce890bb750c09a As String
    ''' <summary>
    ''' For TICKETS, this chooses between the two ticket tutorials.
    ''' </summary>
    Dim cb1bb928e16fb8c1ebbbf485df3fc393d As Boolean
    ''' <summary>
    ''' This id filters the movement query and is passed to frmModificar.
    ''' </summary>
    Friend c81ac72974ef216ffe981001bd94ebea9 As Long

    ''' <summary>
    ''' When True, the permissions question uses the ticket-correction message instead of the
    ''' general one.
    ''' </summary>
    Dim ca965fa9adcb63d40c301051862afaeb2 As Boolean

    ''' <summary>
    ''' Copies the first movement found for the stored id into a new article movement under
    ''' idMovimientoNuevo, then records a sale movement. It returns False only if an exception is
    ''' thrown; when no row is found it returns True without writing anything.
    ''' </summary>
    Private Function c9c49dc0314830157d3679a47a15f1497(idMovimientoNuevo As Long) As Boolean
        Dim b As Boolean = True
        Try
            Dim SQL As String = SELECT_1_MOVIMIENTOS_DISTRIBUCION & c81ac72974ef216ffe981001bd94ebea9
            ' The store filter is added only inside the client filter. A store above
            ' TIENDA_DEFECTO is ignored when the client is at or below ID_CLIENTE_DEFECTO.
            If c8c325b12392febcfa2a4701dd2b933cf.idCliente > ID_CLIENTE_DEFECTO Then
                SQL &= AND_IDCLIENTE & c8c325b12392febcfa2a4701dd2b933cf.idCliente
                If c8c325b12392febcfa2a4701dd2b933cf.tienda > TIENDA_DEFECTO Then
                    SQL &= AND_TIENDA & c8c325b12392febcfa2a4701dd2b933cf.tienda
                End If
            End If
            Dim DR As DataTableReader = c8c325b12392febcfa2a4701dd2b933cf.ConsultaBD_DataTableReader(SQL)
            If DR.Read Then
                SQL = INSERT_DISTRIBUCION_MOV & idMovimientoNuevo & "', "
                ' Each copied value is read as text ("" & Item turns DBNull into empty text), and
                ' its quotes are doubled before it goes into the SQL literal.
                SQL &= CAMPO_MOV_01 & Replace("" & DR.Item(CodigoBarras), "'", "''") & "', "
                SQL &= CAMPO_MOV_02 & Replace("" & DR.Item(COLUMNA_MOV_02), "'", "''") & "', "
                SQL &= CAMPO_MOV_03 & Replace("" & DR.Item(COLUMNA_MOV_03), "'", "''") & "', "
                SQL &= CAMPO_MOV_04 & Replace("" & DR.Item(COLUMNA_MOV_04), "'", "''") & "', "
                SQL &= CAMPO_MOV_05 & Replace("" & DR.Item(COLUMNA_MOV_05), "'", "''") & "', "
                SQL &= CAMPO_MOV_06 & Replace("" & DR.Item(COLUMNA_MOV_06), "'", "''") & "', "
                SQL &= CAMPO_MOV_07 & Replace("" & DR.Item(COLUMNA_MOV_07), "'", "''") & "', "
                SQL &= CAMPO_MOV_08 & Replace("" & DR.Item(COLUMNA_MOV_08), "'", "''") & "', "
                SQL &= CAMPO_MOV_09 & Replace("" & DR.Item(COLUMNA_MOV_09), "'", "''") & "', "
                SQL &= VALORES_MEDIO_MOV
                SQL &= CAMPO_MOV_10 & Replace("" & DR.Item(COLUMNA_MOV_10), "'", "''") & "', "
                SQL &= CAMPO_MOV_11 & Replace("" & DR.Item(idCliente), "'", "''") & "', "
                SQL &= CAMPO_MOV_12 & Replace("" & DR.Item(COLUMNA_MOV_12), "'", "''") & "', "
                SQL &= CAMPO_MOV_13 & Replace("" & DR.Item(COLUMNA_MOV_13), "'", "''") & "', "
                SQL &= VALORES_FIN3
                SQL &= CAMPO_USUARIO_MOV & Usuario & "', "
                Dim idInsertado As Integer = c8c325b12392febcfa2a4701dd2b933cf.Insert_BD_Local(MOVIMIENTOS_ARTICULO, SQL, "")
                ' The sale movement uses the same source row's barcode, client and quantity. The
                ' quantity is converted with CDbl, so a non-numeric value throws and the function
                ' returns False.
                GuardarMovimientoVenta(c8c325b12392febcfa2a4701dd2b933cf, c7bc727e056e11863bcce890bb750c09a,
                                       idMovimientoNuevo, DR.Item(CodigoBarras),
                                       MOVIMIENTO_NORMAL, TipoVenta_Venta_, DR.Item(idCliente),
                                       CDbl(DR.Item(Cantidad)), DELEGACION_TPV,
                                       OBSERVACION_MOVIMIENTO_VENTA_DISTRIBUCION_ABONO)
            End If
        Catch ex As Exception
            b = False
        End Try
        Return b
    End Function

    Private Sub cmdModificar_Click(sender As System.Object, e As System.EventArgs) Handles cmdModificar.Click
        ' The permission check is skipped entirely on this path.
        If c2a2fb19216e381a3f09583d8cdaf04c5 Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Else
            Dim b As Boolean = True
            ' Distribution sales and returns go straight to editing, and so does any type not
            ' named here, because b starts True. Only SERVICIO_TECNICO needs the user to confirm.
            If c7bc727e056e11863bcce890bb750c09a = VENTA_DISTRIBUCION _
            Or c7bc727e056e11863bcce890bb750c09a = DEVOLUCION_DISTRIBUCION Then
            ElseIf c7bc727e056e11863bcce890bb750c09a = SERVICIO_TECNICO Then
                b = False
                Dim msg As String = gsConsultaPermisos
                If ca965fa9adcb63d40c301051862afaeb2 Then msg = gsConsultaPermisos_CorregirTickets

                Dim r As MsgBoxResult
                r = MsgBox(msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.ApplicationModal Or MsgBoxStyle.DefaultButton1, BASE_TITULO_APLICACION)
                If r = MsgBoxResult.Ok Then b = True
            End If
            If b Then
                ' CDate reads the date back from lblFecha, which gridVentas_CellClick filled, so
                ' the label must hold a valid date.
                Dim frm As New frmModificar(c8c325b12392febcfa2a4701dd2b933cf, c977c2c1fdd746ee3efecac75a3da0dd3, c7bc727e056e11863bcce890bb750c09a, c81ac72974ef216ffe981001bd94ebea9, CDate(lblFecha.Text), lblCliente.Text, Nothing)
                Dim Resultado As DialogResult = frm.ShowDialog
                ' The list is reloaded only when frmModificar reports a change. Otherwise, the
                ' manual movement screen opens if it was asked for.
                If Resultado <> DialogResult.None Then
                    If frm.HaModificado Then
                        CargarRegistros(True, True)
                    Else
                        If frm.AbreMovimientos Then
                            CargarMovimientoManual()
                        End If
                    End If
                End If

            End If
        End If
    End Sub

	''' <summary>
	''' Opens a tutorial video chosen by sale type, and for TICKETS also by the flag. Any other type
	''' opens nothing.
	''' </summary>
	Private Sub cmdYoutube_Click(sender As Object, e As EventArgs) Handles cmdYoutube.Click
		If c7bc727e056e11863bcce890bb750c09a = DEVOLUCION_DISTRIBUCION Then
			Dim dir As Process
			dir = Process.Start("https://videos.example/watch?v=tutorial1")
		ElseIf c7bc727e056e11863bcce890bb750c09a = VENTA_DISTRIBUCION Then
			Dim dir As Process
			dir = Process.Start("https://videos.example/watch?v=tutorial2")
		ElseIf c7bc727e056e11863bcce890bb750c09a = TICKETS Then
			If cb1bb928e16fb8c1ebbbf485df3fc393d Then
				Dim dir As Process
				dir = Process.Start("https://videos.example/watch?v=tutorial3")
			Else
				Dim dir As Process
				dir = Process.Start("https://videos.example/watch?v=tutorial4")
			End If

		End If
	End Sub
End Class
