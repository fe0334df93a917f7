' Builds a per-subsection sales listing in the listings table, then writes a header row with the
' period's summed total. The method loads that table through a data adapter and fills it in the
' same order each time: invoice rows tagged "T", then collection rows tagged "C" or "F", then
' credit rows tagged "Abonos". Between those passes, two rectificativas queries each add only
' their first row's total into dblTotalFact. A single adapter Update inserts the staged rows. A
' last batch on the same open connection then runs the qTMPBorraListados, CrearTablaTMPMovimientos
' and qTMPInsertaMovimientosCabecera statements, using the date range and that total.
Imports System.Data.OleDb
Imports ConexionBD.cConexion

Partial Public Class GenerarListado

    ''' <summary>
    ''' Reads the members desde, hasta, codFiltroSeccion and conBD, which must be set before the
    ''' call.
    ''' </summary>
    Public Sub CrearListadoFacturasXSubSecciones()

        Dim strPunteados As String = ""
        Dim dblBaseImp As Double = 0
        Dim dblCuota As Double = 0
        Dim dblFactor As Double = 0
        ' Sum of SumaDeTotalFact from the two rectificativas queries, where DBNull counts as 0. It
        ' is written only into the final header insert.
        Dim dblTotalFact As Double = 0
        Dim lngCodFactAnt As Long = 0
        Dim strSQL As String
        Dim myConsulta As OleDbCommand

        Dim conn As OleDb.OleDbConnection
        conn = GetAccessConnection()
        AbrirConexion(conn)

        Dim DTEscribir As New DataTable
        Dim DAReg As New OleDbDataAdapter(My.Resources.qrListadoVentasXSubSecciones, conn)
        ' The builder derives the insert command from the adapter's select; passing True names the
        ' parameters after the columns.
        Dim cbuilder As New OleDbCommandBuilder(DAReg)
        DAReg.InsertCommand = cbuilder.GetInsertCommand(True)
        ' The fill gives DTEscribir its column layout, so NewRow below gets columns 0 to 8 in the
        ' order the assignments use.
        DAReg.Fill(DTEscribir)

        strSQL = My.Resources.qselListadoFacturasXSubSecciones
        ' Each resource query expects this tail: both dates in dd/MM/yy with a two-digit year,
        ' followed by a closing parenthesis.
        strSQL &= " desde " & Format(desde, "dd/MM/yy") & " hasta " & Format(hasta, "dd/MM/yy") & ")"

        ' A value of zero or less leaves the subsection filter off. When it is set, it also
        ' requires that the summed Punteado differ from the summed Cantidad.
        If codFiltroSeccion > 0 Then
            strSQL &= " And Sum(LineasFactura.Punteado) <> Sum(LineasFactura.Cantidad) " &
                " And LineasFacturaArticulos.codsubSeccionArticulo=" & codFiltroSeccion
        End If
        ' A value of -1 means no client filter. The store filter is added only when a client is
        ' chosen.
        If conBD.idCliente > -1 Then
            strSQL &= " And FacturasVenta.codCliente=" & conBD.IdCliente & " "
            If conBD.Tienda > -1 Then
                strSQL &= " And FacturasVenta.codTienda=" & conBD.Tienda
            End If
        End If

        Dim DRFact As DataTableReader = conBD.ConsultaBD_DataTableReader(strSQL)

        ' From here, a failing step such as a DBNull in arithmetic moves on to the next statement,
        ' so a row can still be added with some cells left empty.
        On Error Resume Next
        While DRFact.Read()
            Dim DR As DataRow = DTEscribir.NewRow

            DR(0) = "T"
            DR(1) = DRFact("codFacturaVenta")
            DR(2) = DRFact("numFactura") & " (" & DRFact("serieFactura") & ")"
            DR(3) = DRFact("codSubSeccion")
            DR(4) = DRFact("nombreSubSeccion")

            DR(5) = DRFact("SumaDeBaseImponible") 'dblBaseImp
            DR(6) = DRFact("SumaDeCuota") 'dblCuota
            ' Column 7 is the total without tax, so a total of 121 with a cuota of 21 gives 100.
            DR(7) = DRFact("SumaDeTotalFactura") - DRFact("SumaDeCuota")
            ' When the term is not covered, the columns swap roles: with a base of 100 and a cuota
            ' of 21, column 5 becomes 121 and column 7 becomes 100.
            If (DRFact("PlazoPagoCubierto") = False) Then
                DR(7) = DRFact("SumaDeBaseImponible")
                DR(5) = DRFact("SumaDeBaseImponible") + DRFact("SumaDeCuota")
            End If

            strPunteados = ValorCorrectoCampoBool(DRFact("PlazoPagoCubierto"), False)
            DR(8) = strPunteados

            DTEscribir.Rows.Add(DR)
        End While

        ' Restores normal error raising for the rectificativas query that follows.
        On Error GoTo 0

        strSQL = My.Resources.qselListadoFacturasRectificativasXSubSeccion
        strSQL &= " desde " & Format(desde, "dd/MM/yy") & " hasta " & Format(hasta, "dd/MM/yy") & ")"
        If conBD.idCliente > -1 Then
            strSQL &= " And FacturasVenta.codCliente=" & conBD.IdCliente
            If conBD.Tienda > -1 Then
                strSQL &= " And FacturasVenta.codTienda=" & conBD.Tienda
            End If
        End If

        DRFact = conBD.ConsultaBD_DataTableReader(strSQL)

        ' Only the first row counts.
        If DRFact.Read Then
            dblTotalFact = IIf(IsDBNull(DRFact.Item("SumaDeTotalFact")), 0, DRFact.Item("SumaDeTotalFact"))
        End If

        strSQL = My.Resources.qselListadoFacturasCobros
        strSQL &= " desde " & Format(desde, "dd/MM/yy") & " hasta " & Format(hasta, "dd/MM/yy") & ")"

        If codFiltroSeccion > 0 Then
            strSQL &= " And Sum(LineasFactura.Punteado) <> Sum(LineasFactura.Cantidad) " &
                " And LineasFacturaArticulos.codsubSeccionArticulo=" & codFiltroSeccion
        End If
        If conBD.idCliente > -1 Then
            strSQL &= " And FacturasVenta.codCliente=" & conBD.IdCliente & " "
            If conBD.Tienda > -1 Then
                strSQL &= " And FacturasVenta.codTienda=" & conBD.Tienda
            End If
        End If

        DRFact = conBD.ConsultaBD_DataTableReader(strSQL)

        On Error Resume Next
        While DRFact.Read()
            Dim DR As DataRow = DTEscribir.NewRow

            ' NATURALEZA is compared in lower case, so "C", "c", "P" or "p" give "C" and every
            ' other value gives "F".
            If LCase(DRFact.Item("NATURALEZA")) = "c" Or LCase(DRFact.Item("NATURALEZA")) = "p" Then
                DR(0) = "C"
            Else
                DR(0) = "F"
            End If
            DR(1) = DRFact.Item("codFacturaVenta")
            DR(2) = DRFact.Item("numFactura") & " (" & DRFact.Item("serieFactura") & ")"
            DR(3) = DRFact.Item("codSubSeccion")
            DR(4) = DRFact.Item("nombreSubSeccion")
            DR(5) = DRFact.Item("SumaDeBaseImponible") 'dblBaseImp
            DR(6) = DRFact.Item("SumaDeCuota") 'dblCuota
            DR(7) = DRFact.Item("SumaDeTotalFactura") - DRFact.Item("SumaDeCuota")
            If (DRFact("PlazoPagoCubierto") = False) Then
                DR(7) = DRFact.Item("SumaDeBaseImponible")
                DR(5) = DRFact.Item("SumaDeBaseImponible") + DRFact.Item("SumaDeCuota")
            End If

            strPunteados = ValorCorrectoCampoBool(DRFact("PlazoPagoCubierto"), False)
            DR(8) = strPunteados

            DTEscribir.Rows.Add(DR)
        End While

        On Error GoTo 0

        strSQL = My.Resources.qselListadoFacturasRectificativasCobrosXSubSecciones
        strSQL &= " desde " & Format(desde, "dd/MM/yy") & " hasta " & Format(hasta, "dd/MM/yy") & ")"
        If conBD.idCliente > -1 Then
            strSQL &= " And FacturasVenta.codCliente=" & conBD.idCliente
            If conBD.Tienda > -1 Then
                strSQL &= " And FacturasVenta.codTienda=" & conBD.Tienda
            End If
        End If

        DRFact = conBD.ConsultaBD_DataTableReader(strSQL)

        If DRFact.Read Then
            ' Adds to the total taken from the first rectificativas query.
            dblTotalFact = dblTotalFact + IIf(IsDBNull(DRFact.Item("SumaDeTotalFact")), 0, DRFact.Item("SumaDeTotalFact"))
        End If

        strSQL = My.Resources.qselListadoFacturasAbonos
        strSQL &= " desde " & Format(desde, "dd/MM/yy") & " hasta " & Format(hasta, "dd/MM/yy") & ")"

        If codFiltroSeccion > 0 Then
            strSQL &= " And sum(LineasFactura.Punteado) <> Sum(LineasFactura.Cantidad) " &
                " And LineasFacturaArticulos.codsubSeccionArticulo=" & codFiltroSeccion
        End If
        If conBD.idCliente > -1 Then
            strSQL &= " And FacturasVenta.codCliente=" & conBD.IdCliente & " "
            If conBD.Tienda > -1 Then
                strSQL &= " And FacturasVenta.codTienda=" & conBD.Tienda
            End If
        End If

        DRFact = conBD.ConsultaBD_DataTableReader(strSQL)

        ' This handler is not reset afterwards, so errors in the Update and in the final command
        ' also fall through to the next statement.
        On Error Resume Next
        While DRFact.Read()
            Dim DR As DataRow = DTEscribir.NewRow

            DR(0) = "Abonos"
            ' The two codes are joined as text, so codes 12 and 3 give "123".
            DR(1) = DRFact.Item("codFacturaVenta") & DRFact.Item("codLineaFacturaAbono")
            DR(2) = DRFact.Item("numFactura") & " (" & DRFact.Item("serieFactura") & ")"
            DR(3) = DRFact.Item("codSubSeccion")
            DR(4) = DRFact.Item("nombreSubSeccion")

            ' A null type counts as "A". Only "R" keeps its amounts positive; every other type is
            ' negated, so a base of 100, a cuota of 21 and a total of 121 give -100, -21 and -100.
            Dim strTipoFactura As String = IIf(IsDBNull(DRFact.Item("TipoFactura")), "A", DRFact.Item("TipoFactura"))
            If strTipoFactura = "R" Then
                DR(5) = DRFact.Item("SumaDeBaseImponible") 'dblBaseImp
                DR(6) = DRFact.Item("SumaDeCuota") 'dblCuota
                DR(7) = DRFact.Item("SumaDeTotalFactura") - DRFact.Item("SumaDeCuota")
                If (DRFact("PlazoPagoCubierto") = False) Then
                    DR(7) = DRFact.Item("SumaDeBaseImponible")
                    DR(5) = DRFact.Item("SumaDeBaseImponible") + DRFact.Item("SumaDeCuota")
                End If
            Else
                DR(5) = -DRFact.Item("SumaDeBaseImponible") 'dblBaseImp
                DR(6) = -DRFact.Item("SumaDeCuota") 'dblCuota
                DR(7) = -(DRFact.Item("SumaDeTotalFactura") - DRFact.Item("SumaDeCuota"))
                If (DRFact("PlazoPagoCubierto") = False) Then
                    DR(7) = -DRFact.Item("SumaDeBaseImponible")
                    DR(5) = -(DRFact.Item("SumaDeBaseImponible") + DRFact.Item("SumaDeCuota"))
                End If
            End If

            strPunteados = ValorCorrectoCampoBool(DRFact("PlazoPagoCubierto"), False)
            DR(8) = strPunteados

            DTEscribir.Rows.Add(DR)

        End While

        'Grabar
        DRFact.Close()
        ' Sends every row added above through the generated InsertCommand.
        DAReg.Update(DTEscribir)

        DTEscribir.Dispose()
        cbuilder.Dispose()
        DAReg.Dispose()

        strSQL = My.Resources.qTMPBorraListados
        ' Both dates are wrapped in conBD.ComillasTexto and joined by the literal " & ". The total
        ' uses the invariant culture, so its decimal separator is always a period, as in 1234.5.
        strSQL &= CrearTablaTMPMovimientos & My.Resources.qTMPInsertaMovimientosCabecera & _
            conBD.ComillasTexto & desde.ToShortDateString & conBD.ComillasTexto & " & " & conBD.ComillasTexto & _
            hasta.ToShortDateString & conBD.ComillasTexto & ", " & dblTotalFact.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

        ' Runs on conn, which is still open from the start of the method.
        myConsulta = New OleDbCommand(strSQL, conn)

        myConsulta.ExecuteNonQuery()
        ' Closes the connection opened at the start, which was used by the adapter and the final
        ' command.
        conn.Close()

    End Sub

End Class
