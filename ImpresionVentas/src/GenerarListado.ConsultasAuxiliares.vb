' Each function runs one query through a DataTableReader, reads only the first row if any, closes
' the reader, and falls back to an empty string, zero or True when no row or a null column comes
' back. Queries are built by appending numeric or Boolean arguments to text held in resources. The
' client-by-vehicle lookup chains two queries: owner code first, then that client's details. Only
' ObtenerNumUltimaModificacion_F uses a caller-supplied connection instead of the shared
' _connection.
Partial Public Class GenerarListado

    Public Function cagrarClausulaRecepcion() As String
        Dim respuesta As String = ""
        Dim dr As DataTableReader = _connection.ConsultaBD_DataTableReader(My.Resources.Llamada_Clausula_Recepcion_Cliente)
        If dr.Read Then
            ' IIf evaluates both branches, so the item is read either way; the null check only
            ' chooses which value is returned.
            respuesta = IIf(IsDBNull(dr.Item(My.Resources.Resumen_Clausula)), "", dr.Item(My.Resources.Resumen_Clausula))
        End If
        dr.Close()
        Return respuesta
    End Function

    Public Function obtnerNombreAseguradora(ByVal codigo As Long) As String
        Dim destino As String = ""
        ' The code is appended as text, so for 42 the query is the resource text immediately
        ' followed by "42".
        Dim drAs As DataTableReader = _connection.ConsultaBD_DataTableReader(My.Resources.Llamada_Obtener_Nombre_Aseguradora & codigo)
        If drAs.Read Then
            destino = IIf(IsDBNull(drAs.Item(My.Resources.Resumen_Nombres)), "", drAs.Item(My.Resources.Resumen_Nombres))
        End If
        drAs.Close()
        Return destino
    End Function

    Public Function obtnerDatosClienteXVehiculo(ByVal codigoVehiculo As Long) As String
        Dim respuesta As String = ""
        Dim codigoCliente As Long = 0L
        Dim contador As DataTableReader = _connection.ConsultaBD_DataTableReader(My.Resources.Llamada_Buscar_Cliente_Codigo_Propietario & codigoVehiculo)
        If contador.Read() Then
            ' A null owner maps to 0, which the check below treats as no owner, so the second
            ' query is skipped and "" is returned.
            codigoCliente = IIf(IsDBNull(contador.Item(My.Resources.Resumen_Cliente)), 0L, contador.Item(My.Resources.Resumen_Cliente))
        End If
        contador.Close()
        If codigoCliente > 0L Then
            Dim cont As DataTableReader = _connection.ConsultaBD_DataTableReader(My.Resources.Llamada_Buscar_Cliente & codigoCliente)
            If cont.Read() Then
                ' The result joins label and name, then label and phone, then label and email; a
                ' null field leaves only its label.
                respuesta = My.Resources.Etiqueta_Cliente & IIf(IsDBNull(cont.Item(My.Resources.Resumen_Nombres)), "", cont.Item(My.Resources.Resumen_Nombres))
                respuesta = respuesta & My.Resources.Etiqueta_Telefono & IIf(IsDBNull(cont.Item(My.Resources.Resumen_Telefono)), "", cont.Item(My.Resources.Resumen_Telefono))
                respuesta = respuesta & My.Resources.Etiqueta_Correo & IIf(IsDBNull(cont.Item(My.Resources.Resumen_Correo)), "", cont.Item(My.Resources.Resumen_Correo))
            End If
            cont.Close()
        End If
        Return respuesta
    End Function

    Public Function UsarDatosEnvio() As Boolean
        Dim respuesta As Boolean = True
        Dim cont As DataTableReader = _connection.ConsultaBD_DataTableReader(My.Resources.Usar_Datos_Envio_Factura)
        If cont.Read() Then
            ' The value column is implicitly converted to Boolean; True is kept when no row is
            ' found.
            respuesta = cont.Item(My.Resources.Resumen_Valor)
        End If
        cont.Close()
        Return respuesta
    End Function

    Public Function ObtenerNumUltimaModificacion_F(ByVal bd As ConexionBD.ConexionBD, ByVal numFactura As Long, ByVal esBoleta As Boolean) As Long
        Dim respuesta As Long = 0L
        ' esBoleta is inserted through its string form, True or False, between the resource
        ' fragments.
        Dim consulta As String = My.Resources.Agregar_Select_Ultima_Mod_F & numFactura & My.Resources.Resumen_Cabecera_Documento & esBoleta & My.Resources.Comparacion_Igual_Y
        Dim res As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If res.Read Then
            ' A null maximum, as when no row matches, becomes 0.
            respuesta = IIf(IsDBNull(res.Item(My.Resources.Resum_Max)), 0L, res.Item(My.Resources.Resum_Max))
        End If
        res.Close()
        Return respuesta
    End Function

End Class
