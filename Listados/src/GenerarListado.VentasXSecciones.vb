' Builds the sales-by-section listing by copying rows from four detail queries into a temporary
' table, and a running total from four matching total queries, then writing both to a temporary
' database. Each query is assembled from numbered fragments returned by LeerSentenciaSQL. Each is
' bounded by desde and hasta and narrowed by the shared fields codFiltroSeccion and v_cliente. The
' detail rows stay in memory until the adapter's Update runs near the end. After that, a last
' statement carrying the company data, the title, the date range and totalVentas is executed on
' the same connection. Errors raised outside the reader loops close the temporary connection and
' are rethrown.
Imports ConexionBD.BD
Imports Utilidades.Utilidades

Partial Public Class GenerarListado


	''' <summary>
	''' Every query and the final statement read desde, hasta, codFiltroSeccion, v_cliente,
	''' tipoNegocio, nombreEmpresa, datosEmpresa and tituloListado, so these must be set before
	''' calling.
	''' </summary>
	Public Sub CrearListadoVentasXSecciones
		Dim seccion As String = ""
		Dim ventasSeccion As Double = 0
		Dim pagosSeccion As Double = 0
		Dim saldoSeccion As Double = 0
		Dim totalVentas As Double = 0
		Dim codigoSeccion As Long = 0
		Dim t As String

		' The connection is opened before the error handler is set, so a failure inside
		' AbrirConexion propagates without passing through CerrarConexion.
		Dim conexionTemporal As OleDb.OleDbConnection = ObtenerConexionTemporal()
		AbrirConexion(conexionTemporal)
		On Error GoTo CerrarConexion

		Dim tablaTemporal As New DataTable
		' Filling from fragment 41 gives the table its columns. GetInsertCommand(True) then names
		' its parameters after those columns, so the column names assigned below must match them
		' for Update to insert the rows.
		Dim adaptador As New OleDb.OleDbDataAdapter(LeerSentenciaSQL(41), conexionTemporal)
		Dim comandoBuilder As New OleDb.OleDbCommandBuilder(adaptador)
		adaptador.InsertCommand = comandoBuilder.GetInsertCommand(True)
		adaptador.Fill(tablaTemporal)


		' Every one of the eight queries wraps the range the same way: fragment, desde formatted
		' with FormatoFecha, fragment 2586, hasta, fragment 59.
		t = LeerSentenciaSQL(88) & (Format(desde, FormatoFecha)) & LeerSentenciaSQL(2586) & (Format(hasta, FormatoFecha)) & LeerSentenciaSQL(59)

		' The section filter is added only when codFiltroSeccion is above zero. The client filter
		' is added when idCliente is above -1, and the store-level part only inside it when tienda
		' is also above -1.
		If codFiltroSeccion > 0 Then
			t = t & LeerSentenciaSQL(179) & codFiltroSeccion
		End If
		If v_cliente.idCliente > -1 Then
			t = t & LeerSentenciaSQL(73) & v_cliente.idCliente & LeerSentenciaSQL(178) & v_cliente.idCliente
			If v_cliente.tienda > -1 Then
				t = t & LeerSentenciaSQL(181) & v_cliente.idCliente & LeerSentenciaSQL(166) & v_cliente.idCliente
			End If
		End If

		Dim dr As DataTableReader = v_cliente.ConsultaBD_DataTableReader(t)

		' Inside each reader loop an error does not jump to CerrarConexion; the failing statement
		' is skipped and execution goes on, so a row can be added with some columns left unset.
		' The next On Error GoTo restores the handler.
		On Error Resume Next
		While dr.Read()
			Dim fila = tablaTemporal.NewRow()
			' Column 42 tags each row with its source (fragment 29 here, 28 or 47 in the second
			' loop, 22 in the third, 33 in the fourth), so the four sources stay distinguishable
			' in the one table.
			fila.Item(LeerSentenciaSQL(42)) = LeerSentenciaSQL(29)
			fila.Item(LeerSentenciaSQL(108)) = dr.Item(LeerSentenciaSQL(147))
			fila.Item(LeerSentenciaSQL(43)) = dr.Item(LeerSentenciaSQL(148)) & LeerSentenciaSQL(78) & dr.Item(LeerSentenciaSQL(149)) & LeerSentenciaSQL(153)
			fila.Item(LeerSentenciaSQL(154)) = dr.Item(LeerSentenciaSQL(3))
			fila.Item(LeerSentenciaSQL(44)) = dr.Item(LeerSentenciaSQL(4))
			fila.Item(LeerSentenciaSQL(150)) = dr.Item(LeerSentenciaSQL(8))
			fila.Item(LeerSentenciaSQL(45)) = dr.Item(LeerSentenciaSQL(13))
			' With field 8 = 100, field 13 = 40 and field 18 = 140 and flag 85 true, columns 150,
			' 45 and 151 get 100, 40 and 140 - 40 = 100. With the flag false, 151 becomes 100 and
			' 150 becomes 100 + 40 = 140.
			fila.Item(LeerSentenciaSQL(151)) = dr.Item(LeerSentenciaSQL(18)) - dr.Item(LeerSentenciaSQL(13))
			If dr.Item(LeerSentenciaSQL(85)) = False Then
				fila.Item(LeerSentenciaSQL(151)) = dr.Item(LeerSentenciaSQL(8))
				fila.Item(LeerSentenciaSQL(150)) = dr.Item(LeerSentenciaSQL(8)) + dr.Item(LeerSentenciaSQL(13))
			End If
			' A DBNull in column 173 is passed to NombreSeccion as -1, together with column 31.
			seccion = NombreSeccion(IIf(IsDBNull(dr.Item(LeerSentenciaSQL(173))), -1, dr.Item(LeerSentenciaSQL(173))), dr.Item(LeerSentenciaSQL(31)))
			fila.Item(LeerSentenciaSQL(152)) = seccion

			tablaTemporal.Rows.Add(fila)
		End While
		On Error GoTo CerrarConexion

		' The total queries receive the client filters but never codFiltroSeccion, so totalVentas
		' is not narrowed by section even when the detail rows are.
		t = LeerSentenciaSQL(89) & (Format(desde, FormatoFecha)) & LeerSentenciaSQL(2586) & (Format(hasta, FormatoFecha)) & LeerSentenciaSQL(59)
		If v_cliente.idCliente > -1 Then
			t = t & LeerSentenciaSQL(73) & v_cliente.idCliente
			If v_cliente.tienda > -1 Then
				t = t & LeerSentenciaSQL(181) & v_cliente.idCliente
			End If
		End If
		dr = v_cliente.ConsultaBD_DataTableReader(t)
		' Only the first row is read. This first total is assigned with "=", which resets the
		' value, while the later three add to it; a missing row leaves it at 0 and a DBNull counts
		' as 0.
		If dr.Read() Then
			totalVentas = IIf(IsDBNull(dr.Item(LeerSentenciaSQL(91))), 0, dr.Item(LeerSentenciaSQL(91)))
		End If

		t = LeerSentenciaSQL(90) & (Format(desde, FormatoFecha)) & LeerSentenciaSQL(2586) & (Format(hasta, FormatoFecha)) & LeerSentenciaSQL(59)
		If codFiltroSeccion > 0 Then
			t = t & LeerSentenciaSQL(179) & codFiltroSeccion
		End If
		If v_cliente.idCliente > -1 Then
			t = t & LeerSentenciaSQL(74) & v_cliente.idCliente & LeerSentenciaSQL(180) & v_cliente.idCliente
			If v_cliente.tienda > -1 Then
				t = t & LeerSentenciaSQL(182) & v_cliente.idCliente & LeerSentenciaSQL(155) & v_cliente.idCliente
			End If
		End If
		dr = v_cliente.ConsultaBD_DataTableReader(t)

		On Error Resume Next
		While dr.Read()
			Dim fila = tablaTemporal.NewRow()
			' tipoNegocio is lowercased before being compared with fragments 774 and 764, which
			' decide between labels 47 and 28.
			If LCase(tipoNegocio) = LeerSentenciaSQL(774) Or LCase(tipoNegocio) = LeerSentenciaSQL(764) Then
				fila.Item(LeerSentenciaSQL(42)) = LeerSentenciaSQL(47)
			Else
				fila.Item(LeerSentenciaSQL(42)) = LeerSentenciaSQL(28)
			End If
			fila.Item(LeerSentenciaSQL(108)) = dr.Item(LeerSentenciaSQL(147))
			fila.Item(LeerSentenciaSQL(43)) = dr.Item(LeerSentenciaSQL(148)) & LeerSentenciaSQL(78) & dr.Item(LeerSentenciaSQL(149)) & LeerSentenciaSQL(153)
			fila.Item(LeerSentenciaSQL(154)) = dr.Item(LeerSentenciaSQL(3))
			fila.Item(LeerSentenciaSQL(44)) = dr.Item(LeerSentenciaSQL(4))
			fila.Item(LeerSentenciaSQL(150)) = dr.Item(LeerSentenciaSQL(8))
			fila.Item(LeerSentenciaSQL(45)) = dr.Item(LeerSentenciaSQL(13))
			fila.Item(LeerSentenciaSQL(151)) = dr.Item(LeerSentenciaSQL(18)) - dr.Item(LeerSentenciaSQL(13))
			If dr.Item(LeerSentenciaSQL(85)) = False Then
				fila.Item(LeerSentenciaSQL(151)) = dr.Item(LeerSentenciaSQL(8))
				fila.Item(LeerSentenciaSQL(150)) = dr.Item(LeerSentenciaSQL(8)) + dr.Item(LeerSentenciaSQL(13))
			End If
			seccion = NombreSeccion(IIf(IsDBNull(dr.Item(LeerSentenciaSQL(173))), -1, dr.Item(LeerSentenciaSQL(173))), dr.Item(LeerSentenciaSQL(31)))
			fila.Item(LeerSentenciaSQL(152)) = seccion

			tablaTemporal.Rows.Add(fila)
		End While
		On Error GoTo CerrarConexion

		t = LeerSentenciaSQL(92) & (Format(desde, FormatoFecha)) & LeerSentenciaSQL(2586) & (Format(hasta, FormatoFecha)) & LeerSentenciaSQL(59)
		If v_cliente.idCliente > -1 Then
			t = t & LeerSentenciaSQL(74) & v_cliente.idCliente
			If v_cliente.tienda > -1 Then
				t = t & LeerSentenciaSQL(182) & v_cliente.idCliente
			End If
		End If
		dr = v_cliente.ConsultaBD_DataTableReader(t)
		If dr.Read() Then
			' This adds the second source's total to the one read above.
			totalVentas += IIf(IsDBNull(dr.Item(LeerSentenciaSQL(91))), 0, dr.Item(LeerSentenciaSQL(91)))
		End If

		t = LeerSentenciaSQL(93) & (Format(desde, FormatoFecha)) & LeerSentenciaSQL(2586) & (Format(hasta, FormatoFecha)) & LeerSentenciaSQL(59)
		If codFiltroSeccion > 0 Then
			t = t & LeerSentenciaSQL(179) & codFiltroSeccion
		End If
		If v_cliente.idCliente > -1 Then
			t = t & LeerSentenciaSQL(183) & v_cliente.idCliente & LeerSentenciaSQL(184) & v_cliente.idCliente
			If v_cliente.tienda > -1 Then
				t = t & LeerSentenciaSQL(185) & v_cliente.idCliente & LeerSentenciaSQL(186) & v_cliente.idCliente
			End If
		End If
		dr = v_cliente.ConsultaBD_DataTableReader(t)

		On Error Resume Next
		While dr.Read()
			Dim fila = tablaTemporal.NewRow()
			fila.Item(LeerSentenciaSQL(42)) = LeerSentenciaSQL(22)
			fila.Item(LeerSentenciaSQL(108)) = dr.Item(LeerSentenciaSQL(147))
			fila.Item(LeerSentenciaSQL(43)) = dr.Item(LeerSentenciaSQL(148)) & LeerSentenciaSQL(78) & dr.Item(LeerSentenciaSQL(149)) & LeerSentenciaSQL(153)
			fila.Item(LeerSentenciaSQL(154)) = dr.Item(LeerSentenciaSQL(3))
			fila.Item(LeerSentenciaSQL(44)) = dr.Item(LeerSentenciaSQL(4))
			fila.Item(LeerSentenciaSQL(150)) = dr.Item(LeerSentenciaSQL(8))
			fila.Item(LeerSentenciaSQL(45)) = dr.Item(LeerSentenciaSQL(13))
			fila.Item(LeerSentenciaSQL(151)) = dr.Item(LeerSentenciaSQL(18)) - dr.Item(LeerSentenciaSQL(13))
			If dr.Item(LeerSentenciaSQL(85)) = False Then
				fila.Item(LeerSentenciaSQL(151)) = dr.Item(LeerSentenciaSQL(8))
				fila.Item(LeerSentenciaSQL(150)) = dr.Item(LeerSentenciaSQL(8)) + dr.Item(LeerSentenciaSQL(13))
			End If
			seccion = NombreSeccion(IIf(IsDBNull(dr.Item(LeerSentenciaSQL(173))), -1, dr.Item(LeerSentenciaSQL(173))), dr.Item(LeerSentenciaSQL(31)))
			fila.Item(LeerSentenciaSQL(152)) = seccion

			tablaTemporal.Rows.Add(fila)
		End While
		On Error GoTo CerrarConexion

		t = LeerSentenciaSQL(94) & (Format(desde, FormatoFecha)) & LeerSentenciaSQL(2586) & (Format(hasta, FormatoFecha)) & LeerSentenciaSQL(59)
		If v_cliente.idCliente > -1 Then
			t = t & LeerSentenciaSQL(183) & v_cliente.idCliente
			If v_cliente.tienda > -1 Then
				t = t & LeerSentenciaSQL(185) & v_cliente.idCliente
			End If
		End If
		dr = v_cliente.ConsultaBD_DataTableReader(t)
		If dr.Read() Then
			' This adds the third source's total.
			totalVentas += IIf(IsDBNull(dr.Item(LeerSentenciaSQL(91))), 0, dr.Item(LeerSentenciaSQL(91)))
		End If

		t = LeerSentenciaSQL(95) & (Format(desde, FormatoFecha)) & LeerSentenciaSQL(2586) & (Format(hasta, FormatoFecha)) & LeerSentenciaSQL(59)
		If codFiltroSeccion > 0 Then
			t = t & LeerSentenciaSQL(179) & codFiltroSeccion
		End If
		If v_cliente.idCliente > -1 Then
			t = t & LeerSentenciaSQL(187) & v_cliente.idCliente & LeerSentenciaSQL(188) & v_cliente.idCliente
			If v_cliente.tienda > -1 Then
				t = t & LeerSentenciaSQL(189) & v_cliente.idCliente & LeerSentenciaSQL(190) & v_cliente.idCliente
			End If
		End If
		dr = v_cliente.ConsultaBD_DataTableReader(t)

		On Error Resume Next
		While dr.Read()
			Dim fila = tablaTemporal.NewRow()
			fila.Item(LeerSentenciaSQL(42)) = LeerSentenciaSQL(33)
			' In this fourth source, the key column joins field 147 and field 161 with separator
			' fragment 160.
			fila.Item(LeerSentenciaSQL(108)) = dr.Item(LeerSentenciaSQL(147)) & LeerSentenciaSQL(160) & dr.Item(LeerSentenciaSQL(161))
			fila.Item(LeerSentenciaSQL(43)) = dr.Item(LeerSentenciaSQL(148)) & LeerSentenciaSQL(78) & dr.Item(LeerSentenciaSQL(149)) & LeerSentenciaSQL(153)
			fila.Item(LeerSentenciaSQL(154)) = dr.Item(LeerSentenciaSQL(3))
			fila.Item(LeerSentenciaSQL(44)) = dr.Item(LeerSentenciaSQL(4))
			' A DBNull document type is treated as the default type 163. Any other type stores
			' negated amounts: with 100 and 40 and flag false, column 150 gets -140, 45 gets -40
			' and 151 gets -100.
			Dim tipoDocumento As String = IIf(IsDBNull(dr.Item(LeerSentenciaSQL(162))), LeerSentenciaSQL(163), dr.Item(LeerSentenciaSQL(162)))
			If tipoDocumento = LeerSentenciaSQL(163) Then
				fila.Item(LeerSentenciaSQL(150)) = dr.Item(LeerSentenciaSQL(8))
				fila.Item(LeerSentenciaSQL(45)) = dr.Item(LeerSentenciaSQL(13))
				fila.Item(LeerSentenciaSQL(151)) = dr.Item(LeerSentenciaSQL(18)) - dr.Item(LeerSentenciaSQL(13))
				If dr.Item(LeerSentenciaSQL(85)) = False Then
					fila.Item(LeerSentenciaSQL(151)) = dr.Item(LeerSentenciaSQL(8))
					fila.Item(LeerSentenciaSQL(150)) = dr.Item(LeerSentenciaSQL(8)) + dr.Item(LeerSentenciaSQL(13))
				End If
			Else
				fila.Item(LeerSentenciaSQL(150)) = -dr.Item(LeerSentenciaSQL(8))
				fila.Item(LeerSentenciaSQL(45)) = -dr.Item(LeerSentenciaSQL(13))
				fila.Item(LeerSentenciaSQL(151)) = -(dr.Item(LeerSentenciaSQL(18)) - dr.Item(LeerSentenciaSQL(13)))
				If dr.Item(LeerSentenciaSQL(85)) = False Then
					fila.Item(LeerSentenciaSQL(151)) = -dr.Item(LeerSentenciaSQL(8))
					fila.Item(LeerSentenciaSQL(150)) = -(dr.Item(LeerSentenciaSQL(8)) + dr.Item(LeerSentenciaSQL(13)))
				End If
			End If
			seccion = NombreSeccion(IIf(IsDBNull(dr.Item(LeerSentenciaSQL(173))), -1, dr.Item(LeerSentenciaSQL(173))), dr.Item(LeerSentenciaSQL(31)))
			fila.Item(LeerSentenciaSQL(152)) = seccion

			tablaTemporal.Rows.Add(fila)
		End While
		On Error GoTo CerrarConexion

		t = LeerSentenciaSQL(96) & (Format(desde, FormatoFecha)) & LeerSentenciaSQL(2586) & (Format(hasta, FormatoFecha)) & LeerSentenciaSQL(59)
		If v_cliente.idCliente > -1 Then
			t = t & LeerSentenciaSQL(164) & v_cliente.idCliente
			If v_cliente.tienda > -1 Then
				t = t & LeerSentenciaSQL(165) & v_cliente.idCliente
			End If
		End If
		dr = v_cliente.ConsultaBD_DataTableReader(t)
		If dr.Read() Then
			' This adds the fourth source's total, completing the sum written by the final
			' statement.
			totalVentas += IIf(IsDBNull(dr.Item(LeerSentenciaSQL(91))), 0, dr.Item(LeerSentenciaSQL(91)))
		End If
		' Update sends every row added since Fill through the InsertCommand. The table, builder
		' and adapter are not used after this point.
		adaptador.Update(tablaTemporal)
		tablaTemporal.Dispose()
		comandoBuilder.Dispose()
		adaptador.Dispose()
		' The dates here use ToShortDateString rather than FormatoFecha, and totalVentas is
		' concatenated directly into the statement text.
		t = LeerSentenciaSQL(156) & nombreEmpresa & LeerSentenciaSQL(56) & datosEmpresa & LeerSentenciaSQL(159) & tituloListado & LeerSentenciaSQL(2060) & desde.ToShortDateString & LeerSentenciaSQL(157) & hasta.ToShortDateString & LeerSentenciaSQL(2310) & totalVentas & LeerSentenciaSQL(158)

		' This runs on the still-open temporary connection. Exit Sub keeps the success path from
		' falling into CerrarConexion.
		Dim cmd As New OleDb.OleDbCommand(t, conexionTemporal)
		cmd.ExecuteNonQuery()
		conexionTemporal.Close()
		Exit Sub
CerrarConexion:
		conexionTemporal.Close()
		' Err.GetException rethrows the recorded error after the connection is closed, so callers
		' see the original failure.
		Throw Err.GetException()
	End Sub


End Class
