' Builds the plain-text header block of a printed receipt as one string of CRLF-terminated lines.
' It reads one header record with company and branch data, then, when a positive invoice ID is
' given, reads that voucher's date, series letter, number, point of sale and fiscal data. Both
' queries go through the shared GestorBDConsultasLocalRapido connection, which must be assigned
' before the method runs. The header reader stays open until the end because the voucher lines
' still read labels from it. The block always starts and ends with a separator line.
Partial Public Class ImprimirVF_R

    ''' <summary>
    ''' Database helper used for both queries here; it is dereferenced without a check, so a Nothing
    ''' value throws on the first query.
    ''' </summary>
    Private GestorBDConsultasLocalRapido As ConexionNet

    ''' <summary>
    ''' p_AnchoLetra is the line width in characters. If the header query returns no row, the result
    ''' holds only the two separator lines. A p_IDFactura of zero or less skips the voucher lookup
    ''' and keeps the defaults.
    ''' </summary>
    Private Function F_Encabezado(p_AnchoLetra As Integer, p_IDFactura As Long, p_TipoComprobante As Integer, p_TipoDoc As String) As String
        Dim Cadena As String = ""

        ' Only the first row of this result is used.
        Dim drEncabezado As DataTableReader = Me.GestorBDConsultasLocalRapido.ConsultaBD_DataTableReader(SqlConstantes.SQL_TP_comprobante)
        If drEncabezado.Read Then
            ' The Reduccion flag is passed to Felina for the company lines only; every voucher
            ' line below passes False.
            Dim Reducida As Boolean = drEncabezado.Item("Reduccion")

            Cadena += Generar_Linea_Separacion_2(p_AnchoLetra)
            ' Each DBNull column becomes an empty string, so Felina always receives text.
            Cadena += Felina(IIf(IsDBNull(drEncabezado.Item("NombreEmpresa")), "", drEncabezado.Item("NombreEmpresa")), p_AnchoLetra, Reducida, HorizontalAlignment.Left) + vbCrLf
            Cadena += Felina(IIf(IsDBNull(drEncabezado.Item("SucursalDescrip")), "", drEncabezado.Item("SucursalDescrip")), p_AnchoLetra, Reducida, HorizontalAlignment.Left) + vbCrLf
            Cadena += Felina(IIf(IsDBNull(drEncabezado.Item("SucursalDireccion")), "", drEncabezado.Item("SucursalDireccion")), p_AnchoLetra, Reducida, HorizontalAlignment.Left) + vbCrLf
            Cadena += Felina(IIf(IsDBNull(drEncabezado.Item("SucursalTelefono")), "", drEncabezado.Item("SucursalTelefono")), p_AnchoLetra, Reducida, HorizontalAlignment.Left) + vbCrLf
            Cadena += Felina(IIf(IsDBNull(drEncabezado.Item("")), "", drEncabezado.Item("")), p_AnchoLetra, Reducida, HorizontalAlignment.Left) + vbCrLf
            Cadena += Felina(IIf(IsDBNull(drEncabezado.Item("")), "", drEncabezado.Item("")), p_AnchoLetra, Reducida, HorizontalAlignment.Left) + vbCrLf
            Cadena += Felina(IIf(IsDBNull(drEncabezado.Item("")), "", drEncabezado.Item("")), p_AnchoLetra, Reducida, HorizontalAlignment.Left) + vbCrLf
            Cadena += Felina(IIf(IsDBNull(drEncabezado.Item("")), "", drEncabezado.Item("")), p_AnchoLetra, Reducida, HorizontalAlignment.Left) + vbCrLf

            ' A blank line separates the company block from the voucher block.
            Cadena += vbCrLf

            ' These defaults stay in effect when there is no invoice ID or the voucher query
            ' returns no row; the date then is the current time.
            Dim FechaComprobante As String = Format(Now, SC_VF_Formato_Fecha_NET)
            Dim serieLetra As String = Sp02
            Dim Porcion1 As String = Sp02
            Dim Porcion2 As String = Sp01
            Dim Porcion3 As String = Sp01
            Dim Porcion4 As String = Sp03
            Dim Porcion5 As String = ""
            Dim DatosFiscales As Boolean = False
            Dim serieNumero As String = ""
            Dim PuntoVenta As String = ""

            If p_IDFactura > 0 Then

                ' Doubling each apostrophe keeps p_TipoDoc from closing a quoted SQL literal
                ' early.
                Dim TipoDocSQL As String = Replace(p_TipoDoc, "'", "''")
                Dim orden As String = SqlConstantes.SQL_Obtener_Serie_Fecha & TipoDocSQL & "," & TipoDocSQL & "," & TipoDocSQL & "," & TipoDocSQL & "," & TipoDocSQL & "" & TipoDocSQL & "" & TipoDocSQL & "" & TipoDocSQL & "" & TipoDocSQL & "" & TipoDocSQL & "," & p_IDFactura

                Dim drRenglon As DataTableReader = Me.GestorBDConsultasLocalRapido.ConsultaBD_DataTableReader(orden)

                If drRenglon.Read Then
                    FechaComprobante = Format(IIf(IsDBNull(drRenglon.Item("fechaComprobante")), "", drRenglon.Item("fechaComprobante")), SC_VF_Formato_Fecha_NET)

                    ' The letter is used only when Tiene_Letra is positive and Letra is not null.
                    ' For example, Tiene_Letra = 1 with a null Letra gives SC_NO_DEFINIDO.
                    serieLetra = IIf(drRenglon.Item("Tiene_Letra") > 0 AndAlso Not IsDBNull(drRenglon.Item("Letra")), drRenglon.Item("Letra"), SC_NO_DEFINIDO)
                    ' A null number maps to -1, so the positive test below leaves serieNumero
                    ' empty; a stored zero is skipped the same way.
                    Dim n As Integer = IIf(IsDBNull(drRenglon.Item("Numero")) = True, -1, drRenglon.Item("Numero"))
                    If n > 0 Then serieNumero = Formatear_Numero(n)

                    Dim p As Integer = IIf(IsDBNull(drRenglon.Item("NumeroPuntoVenta")) = True, -1, drRenglon.Item("NumeroPuntoVenta"))
                    If p > 0 Then PuntoVenta = Formatear_PuntoVenta(p)

                    ' A positive Tiene_Letra switches on the fiscal block. Each null fiscal column
                    ' falls back to a spacer constant or to an empty string.
                    If drRenglon.Item("Tiene_Letra") > 0 Then

                        DatosFiscales = True
                        Porcion1 = IIf(IsDBNull(drRenglon.Item("Letra")) = True, Sp02, drRenglon.Item("Letra"))
                        Porcion2 = IIf(IsDBNull(drRenglon.Item("numero_filial")) = True, Sp12, drRenglon.Item("numero_filial"))
                        Porcion3 = IIf(IsDBNull(drRenglon.Item("trib_ingresos_brutos")) = True, "", drRenglon.Item("trib_ingresos_brutos"))
                        Porcion4 = IIf(IsDBNull(drRenglon.Item("trib_FechaInicioActividades")) = True, "", drRenglon.Item("trib_FechaInicioActividades"))
                        Porcion5 = IIf(IsDBNull(drRenglon.Item("trib_Categoria")) = True, "", drRenglon.Item("trib_Categoria"))

                    End If
                End If
                ' This reader is closed here, but drEncabezado stays open because later lines
                ' still read from it.
                drRenglon.Close()
            End If

            Dim Documento_Presupuesto_o_Factura As String = IIf(IsDBNull(drEncabezado.Item("Equivalente")), " ", drEncabezado.Item("Equivalente"))

            If LCase(p_TipoDoc) = SC_VF_Factura_TIPO Then
                Documento_Presupuesto_o_Factura = SC_VF_Factura_TITULO
            ElseIf LCase(p_TipoDoc) = SC_NC_TIPO_Corto Then
                Documento_Presupuesto_o_Factura = SC_NC_TITULO_Corto
            ElseIf LCase(p_TipoDoc) = SC_VF_Factura_TIPO_Electronica Then
                Documento_Presupuesto_o_Factura = SC_NC_TITULO_Corto
            End If

            Documento_Presupuesto_o_Factura = "" 'se peude quitar huella de factura

            ' The voucher ID and the date are combined into one line by Alinear_Izquierda_Derecha
            ' before Felina pads it.
            Cadena += Felina(Alinear_Izquierda_Derecha(p_AnchoLetra, Documento_Presupuesto_o_Factura & p_IDFactura, FechaComprobante), p_AnchoLetra, False, HorizontalAlignment.Left) + vbCrLf
            Cadena += Felina(IIf(IsDBNull(drEncabezado.Item("")), "", drEncabezado.Item("")) & serieLetra, p_AnchoLetra, False, HorizontalAlignment.Left) + vbCrLf
            ' This line is printed only when Numero was positive, and the point of sale is
            ' appended only when its own value was positive.
            If serieNumero.Length > 0 Then Cadena += Felina(serieNumero + "" & IIf(PuntoVenta.Length > 0, "" + PuntoVenta, ""), p_AnchoLetra, False, HorizontalAlignment.Left) + vbCrLf

            If DatosFiscales Then
                Dim Linea1 As String = IIf(IsDBNull(drEncabezado.Item("")), "", drEncabezado.Item("")) & Porcion1
                ' Long lines are cut to the width; with a width of 32, a 40-character line keeps
                ' its first 32 characters.
                If Linea1.Length > p_AnchoLetra Then Linea1 = Linea1.Substring(0, p_AnchoLetra)
                Cadena += Felina(Linea1, p_AnchoLetra, False, HorizontalAlignment.Left) + vbCrLf

                Dim Linea2 As String = IIf(IsDBNull(drEncabezado.Item("")), "", drEncabezado.Item("")) & Porcion2 & "" & IIf(IsDBNull(drEncabezado.Item("")), "", drEncabezado.Item("")) & Porcion3
                If Linea2.Length > p_AnchoLetra Then Linea2 = Linea2.Substring(0, p_AnchoLetra)
                Cadena += Felina(Linea2, p_AnchoLetra, False, HorizontalAlignment.Left) + vbCrLf

                Dim Linea3 As String = IIf(IsDBNull(drEncabezado.Item("")), "", drEncabezado.Item("")) & Porcion4
                ' Linea3 and Linea4 are printed only when their fiscal value is non-empty, while
                ' Linea1 and Linea2 are always printed. Linea3 is fitted by Ajustar_Ancho rather
                ' than cut.
                If Porcion4.Length > 0 Then
                    Linea3 = Ajustar_Ancho(p_AnchoLetra, Linea3)
                    Cadena += Felina(Linea3, p_AnchoLetra, False, HorizontalAlignment.Left) + vbCrLf
                End If

                Dim Linea4 As String = IIf(IsDBNull(drEncabezado.Item("")), "", drEncabezado.Item("")) & Porcion5
                If Porcion5.Length > 0 Then
                    If Linea4.Length > p_AnchoLetra Then Linea4 = Linea4.Substring(0, p_AnchoLetra)
                    Cadena += Felina(Linea4, p_AnchoLetra, False, HorizontalAlignment.Left) + vbCrLf
                End If
            End If

        End If
        ' The reader can close only after all header labels are read; closing it earlier would
        ' break the voucher lines.
        drEncabezado.Close()
        ' The closing separator is added even when no header row was found.
        Cadena += Generar_Linea_Separacion_2(p_AnchoLetra)

        Return Cadena
    End Function

End Class
