' Copies every detail line of one invoice from DetallesFactura into DetallesModificados,
' relabelling each copy with a new series and document number. One query reads the source rows.
' Each row is turned into a column-assignment list and inserted separately through the
' connection's Insert_BD_Local. The database name decides whether an extra part-code column is
' written.
Partial Public Module FuncionesHistorialModificacioes

    ''' <summary>
    ''' numFacturaReal is written as Serie and numAbono as NumFactura on each copied row, while
    ''' NumFactura selects the source lines.
    ''' </summary>
    Public Sub GrabarDetalle_Modificacion_Tpv(ByVal bd As ConexionNet, ByVal numAbono As Long, ByVal NumFactura As Long, ByVal numFacturaReal As Long, ByVal esBoleta As Boolean, Optional ByVal NumAbonoReal As Long = 0, Optional ByVal esAbono As Boolean = False)
        Dim nomBD As String = obtenerNombreBD(bd)
        Dim esSoloAbono As Boolean = False
        ' The name is uppercased before matching the listed constants and literal names. A match
        ' sets esSoloAbono, which only adds the CodigoOriginalPiezaCambiada column below.
        Select Case UCase(nomBD)
            Case gc, escmdld, escmceven, escovcan, "BD_CASO5", "BD_CASO6", "BD_CASO7", "BD_CASO8"
                esSoloAbono = True
            Case Else
                esSoloAbono = False
        End Select

        Dim sql As String = ""
        Dim sqlDetalle As String = ""
        ' Only lines of empresa 1 are read. If the invoice has no lines, the loop never runs and
        ' nothing is inserted.
        Dim sqlSelect = "SELECT * FROM DetallesFactura WHERE empresa=1 AND numFactura=" & NumFactura
        Dim rsSelect As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(sqlSelect)
        While (rsSelect.Read())
            ' With numFacturaReal 15 and numAbono 7, each copy gets Serie='15' and NumFactura='7'.
            sqlDetalle = "Serie = '" & numFacturaReal & "',"
            sqlDetalle = sqlDetalle & "NumFactura = '" & numAbono & "',"
            sqlDetalle = sqlDetalle & "Fecha = '" & TextoSql(rsSelect("Fecha")) & "',"
            sqlDetalle = sqlDetalle & "Cantidad = '" & TextoSql(rsSelect("Cantidad")) & "',"
            sqlDetalle = sqlDetalle & "Concepto = '" & TextoSql(rsSelect("Concepto")) & "',"
            sqlDetalle = sqlDetalle & "PrecioUnitario = '" & TextoSql(rsSelect("PrecioUnitario")) & "',"
            sqlDetalle = sqlDetalle & "Anada = '" & TextoSql(rsSelect("Anada")) & "',"
            sqlDetalle = sqlDetalle & "tecnico = '" & TextoSql(rsSelect("tecnico")) & "',"
            sqlDetalle = sqlDetalle & "idTecnico = '" & TextoSql(rsSelect("idTecnico")) & "',"
            ' Only -1 is kept as true. Any other stored value is written as 0.
            sqlDetalle = sqlDetalle & "IvaSoportado = '" & IIf(rsSelect("IvaSoportado") = -1, -1, 0) & "',"
            sqlDetalle = sqlDetalle & "Retener = '" & IIf(rsSelect("Retener") = -1, -1, 0) & "',"
            sqlDetalle = sqlDetalle & "Retenido = '" & IIf(rsSelect("Retenido") = -1, -1, 0) & "',"
            ' A null supplier situation is stored as the quoted text NULL, not as a database null.
            sqlDetalle = sqlDetalle & "Sit_Proveedor = '" & TextoSql(IIf(IsDBNull(rsSelect("Sit_Proveedor")), "NULL", rsSelect("Sit_Proveedor"))) & "',"
            sqlDetalle = sqlDetalle & "Observaciones = '" & TextoSql(rsSelect("Observaciones")) & "',"
            sqlDetalle = sqlDetalle & "FechaReparacion = '" & TextoSql(rsSelect("FechaReparacion")) & "',"
            sqlDetalle = sqlDetalle & "Cta_Contable = '" & TextoSql(rsSelect("Cta_Contable")) & "',"
            sqlDetalle = sqlDetalle & "Submacro = '" & TextoSql(rsSelect("Submacro")) & "',"
            sqlDetalle = sqlDetalle & "idparte = '" & TextoSql(rsSelect("idParte")) & "',"
            sqlDetalle = sqlDetalle & "Serie_resguardo = '" & TextoSql(rsSelect("Serie_resguardo")) & "',"
            sqlDetalle = sqlDetalle & "Prove_asoc = '" & TextoSql(rsSelect("Prove_asoc")) & "',"
            sqlDetalle = sqlDetalle & "lote = '" & TextoSql(rsSelect("lote")) & "',"
            ' A null delivery operation number becomes 0.
            sqlDetalle = sqlDetalle & "NumOperacionPlazoEntrega = '" & TextoSql(IIf(IsDBNull(rsSelect("NumOperacionPlazoEntrega")), 0, rsSelect("NumOperacionPlazoEntrega"))) & "',"
            ' A null original part code becomes PI.
            If esSoloAbono Then sqlDetalle = sqlDetalle & "CodigoOriginalPiezaCambiada = '" & TextoSql(IIf(IsDBNull(rsSelect("CodigoOriginalPiezaCambiada")), "PI", rsSelect("CodigoOriginalPiezaCambiada"))) & "',"
            ' One insert is issued per source row.
            bd.Insert_BD_Local("DetallesModificados", sqlDetalle, "", False, "")
        End While
        rsSelect.Close()
    End Sub

End Module
