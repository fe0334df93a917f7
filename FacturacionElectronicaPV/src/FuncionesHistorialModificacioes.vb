' Records invoice modifications in a history, reading and writing HISTORIAL_MODIFICACIONES,
' IDS_HISTORIAL_MODIFICACIONES and DETALLE_MODIFICACIONES through the ConexionNet passed to each
' method. One function finds the highest modification number stored for a single invoice. Another
' reads the highest number across the whole history and stores that value plus one as an ID. A sub
' copies each line of an invoice from DETALLE_FACTURAS into the modification detail table under a
' given number. Every statement is built as text by concatenation, and each reader is closed
' before the method returns.
Partial Public Module FuncionesHistorialModificacioes



    ''' <summary>
    ''' Returns the NUM_MODIFICACION of the first row the query gives, which under the descending
    ''' order is the highest one recorded for the invoice, or -1 when there is none; for example
    ''' rows 3, 5 and 4 give 5.
    ''' </summary>
    Public Function ObtenerNumUltimaModificacion(bd As ConexionNet, numFactura As Long, esBoleta As Boolean) As Long
        Dim _NumUltimaModificacion As Long = -1
        ' By default both the invoice number and the boleta flag filter the history, so rows with
        ' the same number but the other flag are not counted; esBoleta goes into the text as VB's
        ' Boolean text.
        Dim _Sql As String = "SELECT * FROM HISTORIAL_MODIFICACIONES WHERE NUM_FACTURA = " & numFactura & " AND ES_BOLETA = " & esBoleta & " ORDER BY NUM_MODIFICACION DESC"

        ' A connection string containing Siges, SIGES or ET drops the boleta filter, so every row
        ' for the number counts; the test is a plain substring match on the whole string.
        If bd._conexion.ConnectionString.Contains("Siges") Or bd._conexion.ConnectionString.Contains("SIGES") Or bd._conexion.ConnectionString.Contains("ET") Then
            _Sql = "SELECT * FROM HISTORIAL_MODIFICACIONES WHERE NUM_FACTURA = " & numFactura & " ORDER BY NUM_MODIFICACION DESC"
        End If

        ' Runs after the check above, so when a string matches both lists this one wins and the
        ' boleta filter is restored; only CIUDADELA and EL PORTON are compared in upper case.
        If bd._conexion.ConnectionString.Contains("ASM") Or bd._conexion.ConnectionString.Contains("MIRADOR") Or bd._conexion.ConnectionString.Contains("CVS") Or bd._conexion.ConnectionString.ToUpper.Contains("CIUDADELA") Or bd._conexion.ConnectionString.ToUpper.Contains("EL PORTON") Then
            _Sql = "SELECT * FROM HISTORIAL_MODIFICACIONES WHERE NUM_FACTURA = " & numFactura & " AND ES_BOLETA = " & esBoleta & " ORDER BY NUM_MODIFICACION DESC"
        End If



        Dim _ReadUltimaModificacion As DataTableReader = bd.ConsultaBD_DataTableReader(_Sql)
        ' Only the first row is read; with no row the -1 set at the start is returned.
        If _ReadUltimaModificacion.Read Then
            _NumUltimaModificacion = _ReadUltimaModificacion.Item("NUM_MODIFICACION")
        End If
        _ReadUltimaModificacion.Close()
        Return _NumUltimaModificacion

    End Function
    ''' <summary>
    ''' Returns the highest NUM_MODIFICACION in the whole history, not filtered by invoice, and
    ''' writes that value plus one into IDS_HISTORIAL_MODIFICACIONES. With a top row of 7 it returns
    ''' 7 and stores ID=8; with an empty history it returns 1 and stores ID=2.
    ''' </summary>
    Public Function ObtenerNumModificacion(bd As ConexionNet) As Long
        Dim _NumModifiacion As Long = 1
        Dim donde As String = "HISTORIAL_MODIFICACIONES"
        Dim _ReadNumModi As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT * FROM " & donde & " ORDER BY NUM_MODIFICACION DESC")
        If _ReadNumModi.Read Then
            _NumModifiacion = _ReadNumModi.Item("NUM_MODIFICACION")

            bd.Update_BD_Local("IDS_HISTORIAL_MODIFICACIONES", "ID=" & _NumModifiacion + 1 & "", "", False, "SELECT * FROM " & donde & " ORDER BY NUM_MODIFICACION DESC", False, "", "", "", -1)

        Else
            ' With an empty history the IDS row is inserted instead of updated, using ID 2 because
            ' the counter keeps its start value of 1.
            bd.Insert_BD_Local("IDS_HISTORIAL_MODIFICACIONES", "ID=" & _NumModifiacion + 1 & "", "", False, "")
        End If
        _ReadNumModi.Close()
        Return _NumModifiacion
    End Function

    ''' <summary>
    ''' Copies every line of invoice NumFactura from DETALLE_FACTURAS into DETALLE_MODIFICACIONES,
    ''' one insert per line, each led by numAbono; an invoice with no lines writes nothing.
    ''' </summary>
    Public Sub GrabarDetalle_Modificacion(bd As ConexionNet, numAbono As Long, NumFactura As Long, numFacturaReal As Long, esBoleta As Boolean, Optional NumAbonoReal As Long = 0, Optional esAbono As Boolean = False)
        Dim mysql As String = ""
        Dim _total As Integer
        Dim _SqlLineas As String = ""
        Dim sql As String = "SELECT * FROM DETALLE_FACTURAS WHERE NUMERO_FACTURA = " & NumFactura
        Dim _ReadDetalleFactura As DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        While _ReadDetalleFactura.Read
            ' Cleared on each row so every insert carries only that line's values.
            _SqlLineas = ""

            ' numAbono is the first value after the column list; the values that follow are
            ' appended in the order of the lines below.
            _SqlLineas &= "INSERT INTO [DETALLE_MODIFICACIONES] (NUM_MODIFICACION" _
                        & ",NUM_FACTURA" _
                        & ",CODIGO_ARTICULO" _
                        & ",DESCRIPCION_PRODUCTO" _
                        & ",CANTIDAD" _
                        & ",PRECIO_BRUTO" _
                        & ",IMPUESTO" _
                        & ",DTO_PORCENTAJE" _
                        & ",P_BRUTO_DTO" _
                        & ",TOTAL_LINEA" _
                        & ",NUMERO_FACTURA" _
                        & ",DTO_ESPECIAL" _
                        & ",AGENTE" _
                        & ",FECHA_ALTA" _
                        & ",FORMA_DE_PAGO" _
                        & ",SERVIDO" _
                        & ",ANULADO" _
                        & ",ID_FAMILIA" _
                        & ",ID_SUBFAMILIA" _
                        & ",NUM_LINEA" _
                        & ",AGENTE_VENDEDOR" _
                        & ",DEVUELTO" _
                        & ",REGALO" _
                        & ",DESCRIPCION_PERSONALIZADA" _
                        & ",TIPO_VENTA" _
                        & ",DEUDA" _
                        & ",VENDEDOR" _
                        & ",NUM_ABONO" _
                        & ",OPERARIO" _
                        & ",ID_TECNICO" _
                        & ",CREADO" _
                        & ",PAGOENTREGA" _
                        & ",FACTURA_ANTICIPADA" _
                        & ",FECHA_ENTREGA" _
                        & ",LUGAR_ENTREGA" _
                        & ",IVA" _
                        & ",DATOS_ENVIO_MRW" _
                        & ",COD_BARRAS_MRW" _
                        & ",FECHA_ENVIO_MRW" _
                        & ",P_BRUTO_COST" _
                        & ",DTO_COST" _
                        & ",DTO2_COST" _
                        & ",P_BRUTO_COST_DTOS" _
                        & ",PVP_COST" _
                        & ",DTOP_COST" _
                        & ",P_BRUTO_SIN_IVA" _
                        & ",IMPTE_DTO_PREMIO" _
                        & ",IMPTE_DTO2_PREMIO" _
                        & ",IMPTE_DTOP_PREMIO" _
                        & ",P_BRUTO_PREMIO" _
                        & ",DTO_PREMIO" _
                        & ",DTO2_PREMIO" _
                        & ",P_BRUTO_DTOS_PREMIO" _
                        & ",PVP_PREMIO" _
                        & ",DTOP_PREMIO" _
                        & ",P_BRUTO_SIN_IVA_PREMIO" _
                        & ",NumeroSerie" _
                        & ",UUID" _
                        & ",FechaFirma" _
                        & ",ID_FORMA_PAGO" _
                        & ",BONO_EXCLUIDO" _
                        & ",IMPORTE_VENDIDO_REGALO" _
                        & ",ID_VENDEDOR" _
                        & ",Kls_Teorico" _
                        & ",Kls_Reales" _
                        & ",Palets" _
                        & ",Trazabilidad" _
                        & ",Im_Incidencias" _
                        & ",Co_Incidencias" _
                        & ",PASE_FREE" _
                        & ",PASE_FREE_ANULADO" _
                        & ",DESCONTADOS_AL_ADQUIRIR" _
                        & ",IMPORTE_DESCONTADOS_AL_ADQUIRIR" _
                        & ",ID_EMPLEADO_RECORTADOR" _
                        & ",change_moneda" _
                        & ",TARIFA_ORIGEN_EU" _
                        & ",IMPORTE_DTO_EURO" _
                        & ",IMPORTE_DTO_EURO_SIN_IVA" _
                        & ",NUM_LINEA_ESPAÑA" _
                        & ",USUARIO_CAJA_MODIFICADOR" _
                        & ",ID_SERVICIO_SILLON" _
                        & ",P_BRUTO_SIN_IVA_REAL" _
                        & ",TARIFA_ORIGEN" _
                        & ",IMPORTE_DESCONTADO_TICKET_BEAUTY" _
                        & ",TICKET_BEAUTY_ANULADO" _
                        & ",DESCONTADOS_DEL_TICKET_BEAUTY" _
                        & ",VALE_SKIN_CONSUMIDO" _
                        & ",ANULADO_VALE_SKIN" _
                        & ",IMPORTE_DESCONTADOS_TICKET_BEAUTY" _
                        & ",ID_FAMILIA_TICKET_BEAUTY" _
                        & ",CUENTA" _
                        & ",ENVIADO_FACTURA_COMPRA" _
                        & ") AS SELECT " _
                        & numAbono 'num abono
            ' Text values go between single quotes through TextoSql, so a null becomes an empty
            ' literal and an embedded quote is doubled.
            _SqlLineas &= ",'" & TextoSql(_ReadDetalleFactura.Item("CODIGO_ARTICULO")) & "'" 'codigo de producto
            _SqlLineas &= ",'" & TextoSql(_ReadDetalleFactura.Item("DESCRIPCION_PRODUCTO")) & "'" 'Descripcion de producto 
            _SqlLineas &= ",'" & TextoSql(_ReadDetalleFactura.Item("CANTIDAD")) & "'" 'cantidad 
            _SqlLineas &= ",'" & TextoSql(_ReadDetalleFactura.Item("PRECIO_BRUTO")) & "'" 'precio bruto 
            _SqlLineas &= ",'" & TextoSql(_ReadDetalleFactura.Item("IMPUESTO")) & "'" 'impuesto
            _SqlLineas &= ",'" & TextoSql(_ReadDetalleFactura.Item("DTO_PORCENTAJE")) & "'" 'dto porcentaje
            _SqlLineas &= ",'" & TextoSql(_ReadDetalleFactura.Item("P_BRUTO_DTO")) & "'" 'precio bruto con descuento
            ' ANULADO keeps only -1. Any other value is written as 0. A null family or subfamily
            ' id is written as 0.
            _SqlLineas &= "," & IIf(_ReadDetalleFactura.Item("ANULADO") = -1, -1, 0) 'anulado
            _SqlLineas &= "," & IIf(IsDBNull(_ReadDetalleFactura.Item("ID_FAMILIA")), 0, _ReadDetalleFactura.Item("ID_FAMILIA")) 'id familia
            _SqlLineas &= "," & IIf(IsDBNull(_ReadDetalleFactura.Item("ID_SUBFAMILIA")), 0, _ReadDetalleFactura.Item("ID_SUBFAMILIA")) 'id subfamilia
            ' A null agent becomes the text 0, unquoted, so it lands in the statement as the
            ' number 0 like the ids above.
            _SqlLineas &= "," & IIf(IsDBNull(_ReadDetalleFactura.Item("AGENTE_VENDEDOR")), "0", _ReadDetalleFactura.Item("AGENTE_VENDEDOR")) 'agente vendedor
            _SqlLineas &= ",'" & TextoSql(_ReadDetalleFactura.Item("DEVUELTO")) & "'" 'devuelto
            _SqlLineas &= ",'" & TextoSql(_ReadDetalleFactura.Item("REGALO")) & "'" 'regalo
            _SqlLineas &= ",'" & TextoSql(_ReadDetalleFactura.Item("DESCRIPCION_PERSONALIZADA")) & "'" 'descripcion personalizada
            _SqlLineas &= ",'" & TextoSql(_ReadDetalleFactura.Item("VENDEDOR")) & "'" 'vendedor
            _SqlLineas &= ",'" & TextoSql(_ReadDetalleFactura.Item("OPERARIO")) & "'" 'operario
            _SqlLineas &= ",'" & TextoSql(_ReadDetalleFactura.Item("CREADO")) & "'" 'creado
            ' The column is read by its lower-case name; a null payment id becomes 0.
            _SqlLineas &= "," & IIf(IsDBNull(_ReadDetalleFactura.Item("id_forma_pago")), 0, _ReadDetalleFactura.Item("id_forma_pago")) 'ID_FORMA_PAGO

            ' The finished statement goes to Insert_BD_Local as its second argument, once per
            ' detail line.
            bd.Insert_BD_Local("DETALLE_MODIFICACIONES", _SqlLineas, "", False, "")
        End While

        ' Closed only after the loop, once every line has been sent.
        _ReadDetalleFactura.Close()


    End Sub

    ''' <summary>
    ''' Turns a value into text for a single-quoted SQL literal: Nothing and DBNull give an empty
    ''' string, anything else goes through CStr, which formats numbers and dates with the current
    ''' culture, and each ' is doubled, so it's becomes it''s and the literal stays closed.
    ''' </summary>
    Private Function TextoSql(valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then
            Return ""
        End If
        Return CStr(valor).Replace("'", "''")
    End Function

End Module
