' Loads food-group sales tickets for the chosen date range into gridVentas and then marks up each
' row. The mode held in _pendingText picks which terminal field the query selects and groups by,
' and which client checks run per row. The SQL is built from the mode, the date filter and
' filtroEmpresa, run through _database.ConsultaBD_DataTable and bound to the grid. A loop then
' numbers the rows and sets colors and flags, and ColumnasNoEditables is called last, after
' binding.
Imports ConexionBD
Partial Public Class frmVentasDia
    Inherits System.Windows.Forms.Form

    Private Sub LoadSales()
        ' Default terminal field, kept when _pendingText matches none of the cases below.
        Dim campoTermina As String = "ctr.terminal"
        ' verTerminal goes through CLng and then to Boolean, so zero hides the Terminal column and
        ' any other value shows it.
        gridVentas.Columns("Terminal").Visible = CLng(VariablesGlobales.VariablesConfiguracion.verTerminal)
        Select Case _pendingText
            Case "creado"
                campoTermina = "tick.terminal"
            Case "modificado"
                campoTermina = "ctr.terminal"
                gridVentas.Columns("Terminal").Visible = CLng(VariablesGlobales.VariablesConfiguracion.verTerminal)
            Case "cambio"
                campoTermina = "tick.terminalmodif"
                gridVentas.Columns("Terminal").Visible = CLng(VariablesGlobales.VariablesConfiguracion.verTerminal)
        End Select


        ' CONSULTA FILTRANDO POR FECHAS (SI ESTÁ ACTIVADO PARÁMETRO FILTROS DE FECHAS)
        Dim consultaFecha As String = ""
        ' Both branches put dtpDesde and dtpHasta, formatted with _dateFormat, into the SQL text
        ' as quoted literals; the flag decides which column the lower bound tests.
        If _flagSettingTwo Then
            consultaFecha = "cola.fechainicio>='" & Format(dtpDesde.Value, _dateFormat) & "' AND cola.fechainicio<='" & Format(dtpHasta.Value, _dateFormat) & "'"
        Else
            consultaFecha = "tick.fechacreada>='" & Format(dtpDesde.Value, _dateFormat) & "' AND cola.fechainicio<='" & Format(dtpHasta.Value, _dateFormat) & "'"
        End If


        ' SI EL GRID CONSULTADO ES DE CADA EMPRESA O DE LA MAQUINA LOCAL (SI ES DE LA MAQUINA LOCAL LA EMPRESA SELECCIONADA SERÁ -1)
        Dim consultaVentas As String = "SELECT tick.idlocal,tick.idticket,tick.idcliente,tick.tienda," & campoTermina & _
 ",tick.usuariocerrado,res.usuario,tick.fechacreada,tick.usuariocrea,cli.usuario," & _
"tick.fechacerrada,tick.maniobra,sum((td.unidades*td.precio)) AS precio_venta,sum(td.unidades*td.pmedio) AS pmedio," & _
"sum(case when ((cast(td.esIVA as signed)=0 AND fich.tiene_recargo=0) OR (cast(td.esIVA as signed)=1 AND fich.tiene_recargo=1)) then (td.precio*td.unidades) else (td.precio*td.unidades)-((td.precio*td.unidades)/(1+(ROUND((td.precio-(td.precio/(fich.recargo_equiv/100+1)))/(td.precio/(fich.recargo_equiv/100+1))*100)/100))) end) as importe_Recargo," & _
"sum(case when ((cast(td.esIVA as signed)=1 AND fich.tiene_recargo=0) OR (cast(td.esIVA as signed)=0 AND fich.tiene_recargo=1)) then (td.precio*td.unidades) else (td.precio*td.unidades)-((td.precio*td.unidades)/(1+(ROUND((td.precio-(td.precio/(fich.recargo_equiv/100+1)))/(td.precio/(fich.recargo_equiv/100+1))*100)/100))) end) as base_sin_iva,fich.recargo_equiv as recargo," & _
"sum(td.precio*td.unidades/(1+(ROUND((td.precio-(td.precio/(fich.recargo_equiv/100+1)))/(td.precio/(fich.recargo_equiv/100+1))*100)/100))*tc.iva/100*cast(td.esIVA as signed)) AS cuota_iva," & _
"tick.clientefinal FROM ticketst AS tick LEFT JOIN teclasrest AS res ON res.rowid = tick.usuariocerrado" & _
" LEFT JOIN teclasrest AS cli ON cli.rowid = tick.usuariocreacion" & _
"  LEFT JOIN teclasrest AS co ON co.rowid=tick.usuariocreacion " & _
" LEFT JOIN controlempleado AS ctr ON tick.idlocal = ctr.idlocal AND tick.tienda = ctr.tienda AND tick.terminal=ctr.terminal AND ctr.fecha = tick.fechcontrolempleado " & _
" LEFT JOIN ticketslinea AS td ON tick.tienda = td.tienda AND tick.terminal = td.terminal AND tick.idticket = td.idticket and tick.idlocal = td.idlocal " & _
" AND td.identificadorProd<>-9 " & _
" LEFT JOIN (SELECT tipo_iva as idivaGasExp, iva as tiene_recargo, recargo_equiv, cast(0 as SIGNED) as identificadorProd FROM tiposiva " & _
" UNION " & _
" SELECT idiva as idivaGasExp, 0 as tiene_recargo,recargo as recargo_equiv, identificadorProd FROM gastosexplotacion) as fich  ON fich.idivaGasExp = td.idiva AND fich.identificadorProd = td.identificadorProd " & _
" LEFT JOIN tiposcomida AS tc ON tc.idticket = tick.idticket AND tc.tienda = td.tienda AND tc.terminal = td.terminal AND tc.tipo_iva=td.idIva and tick.idlocal = tc.idlocal " & _
" LEFT JOIN departamentos AS d ON td.departamento=d.rowid " & _
" LEFT JOIN gruposDeptos AS g ON g.idGrupo=d.idGrupo" & _
" WHERE g.nombreGrupo ='COMIDA' AND " & consultaFecha

        ' filtroEmpresa is appended right after the date condition, so when it is not empty it has
        ' to begin with its own connector such as AND. Grouping by campoTermina and idticket gives
        ' one row per ticket for the selected terminal field.
        consultaVentas = consultaVentas & filtroEmpresa & " GROUP BY tick.fecha,tick.fechahoracrea,tick.idlocal,tick.tienda," & campoTermina & ",tick.idticket"


        ' The query strips a rate from line amounts whose esIVA and tiene_recargo disagree, for
        ' importe_Recargo, or agree, for base_sin_iva. For example, with recargo_equiv 10 and
        ' precio 110: 110/1.1 = 100, (110-100)/100*100 = 10 after ROUND, /100 gives 0.1, so the
        ' line amount is divided by 1.1.
        Dim dtVentas As DataTable = _database.ConsultaBD_DataTable(consultaVentas)


        ' The row loop below runs only after binding, so it works on the rows this query returned.
        gridVentas.DataSource = dtVentas

        ' One-based running number written into the Num cell of each row.
        Dim x As Integer = 1

        For Each dr As DataGridViewRow In gridVentas.Rows
            dr.Cells("Num").Value = x
            ' Maniobra shows the ticket id as formatted by FormatIdioma.
            dr.Cells("Maniobra").Value = FormatIdioma(CLng(dr.Cells("idTicket").Value))
            ' In "cambio" mode the NoImpresa checks are skipped.
            If _pendingText <> "cambio" Then

                ' SI LA MANIOBRA  ES CERO O LAS BASES SON CORRECTAS NO MANDAR MENSAJE
                If dr.Cells("NoImpresa").Value = "" Then
                    ' An empty NoImpresa clears the description; any other value marks the
                    ' NoImpresa cell yellow.
                    dr.Cells("descripcion").Value = ""
                Else
                    If dr.Cells("NoImpresa").Value <> "" Then

                        dr.Cells("NoImpresa").Style.BackColor = Color.Yellow
                    End If
                End If
            End If

            ' COLOREAR CELDA CLIENTE FINAL
            If Not _flagSettingTwo Then
                ' Only "creado" sets the CF flag, and the two modes use different client checks to
                ' color idTicket light blue; "cambio" gets neither.
                If _pendingText = "creado" Then
                    Dim idTicketCelda As Long = CLng(dr.Cells("idTicket").Value)
                    If ClienteFinalTicket(idTicketCelda) Then
                        dr.Cells("idTicket").Style.BackColor = Color.LightBlue
                    End If
                    If clienteFinalResUsuCierra(idTicketCelda) Then
                        dr.Cells("CF").Value = True
                    End If
                ElseIf _pendingText = "modificado" Then
                    Dim idTicketCelda As Long = CLng(dr.Cells("idTicket").Value)
                    If ClienteFinalResUsuModifica(idTicketCelda) Then
                        dr.Cells("idTicket").Style.BackColor = Color.LightBlue
                    End If
                End If

                ' A stored "0" in ResUsuCierra is shown as blank.
                If dr.Cells("ResUsuCierra").Value = "0" Then
                    dr.Cells("ResUsuCierra").Value = ""
                End If
            End If

            x = x + 1
        Next

        ' Clears the default selection, so no row looks selected after loading.
        gridVentas.ClearSelection()
        If Not _flagSettingTwo Then
            ' The descripcion column follows verClienteFinal, converted the same way as
            ' verTerminal, and only when _flagSettingTwo is off.
            gridVentas.Columns("descripcion").Visible = CLng(VariablesGlobales.VariablesConfiguracion.verClienteFinal)
        End If

        ' ESTA ÚLTIMA LÍNEA ES PARA IMPEDIR QUE SEAN EDITABLES LAS CELDAS DE CLIENTE/EMPLEADO
        Call ColumnasNoEditables()
    End Sub
End Class
