' Builds the plain-text header of a sales ticket. It prints the company block from the row
' returned by NSExtrasTickets.CargarTextoPublicitarioTicket, then a line with the sale number and
' date, then a client line. When the sale is financed, it adds up to four more lines that append
' payment method, e-wallet label, till, sale number and shop to the client address fields from
' that same row. Every line goes through AddTextoOnOff at a width of numCaracteres and ends with
' vbCrLf.
Imports ConexionBD.Conexion
Imports Utilidades.Cadenas
Imports Configuracion.Propiedades
Imports System.Drawing.Printing
Imports ConexionBD
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Imaging

Partial Public Class Imprimir
    ''' <summary>
    ''' If the first query returns no row, the result is just one vbCrLf, added at the end.
    ''' </summary>
    Private Function CrearCabeceraTicketOnOffemail(ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal numdecimales As Integer, ByVal tabla As String) As String
        Dim Resultado As String = ""
        Dim lector As DataTableReader = _database.ConsultaBD_DataTableReader(NSExtrasTickets.CargarTextoPublicitarioTicket)
        If lector.Read Then
            ' NEGRITA only affects the company block, because the sale and client lines pass
            ' False.
            Dim Negrita As Boolean = CBool(lector("NEGRITA"))
            Resultado &= vbCrLf
            ' A DBNull field becomes an empty string, so the line is still emitted, blank and
            ' padded by AddTextoOnOff.
            Resultado &= AddTextoOnOff(IIf(IsDBNull(lector("EMPNOMBRE")), "", lector("EMPNOMBRE")), numCaracteres, Negrita, HorizontalAlignment.Center) & vbCrLf
            Resultado &= AddTextoOnOff(IIf(IsDBNull(lector("EMPDIRECCION")), "", lector("EMPDIRECCION")), numCaracteres, Negrita, HorizontalAlignment.Left) & vbCrLf
            Resultado &= AddTextoOnOff(IIf(IsDBNull(lector("EMPCP")), "", lector("EMPCP")), numCaracteres, Negrita, HorizontalAlignment.Left) & vbCrLf
            Resultado &= AddTextoOnOff(IIf(IsDBNull(lector("EMPCIUDAD")), "", lector("EMPCIUDAD")), numCaracteres, Negrita, HorizontalAlignment.Left) & vbCrLf
            Resultado &= AddTextoOnOff(IIf(IsDBNull(lector("EMPPROVINCIA")), "", lector("EMPPROVINCIA")), numCaracteres, Negrita, HorizontalAlignment.Left) & vbCrLf
            Resultado &= AddTextoOnOff(IIf(IsDBNull(lector("EMPTELEFONO")), "", lector("EMPTELEFONO")), numCaracteres, Negrita, HorizontalAlignment.Left) & vbCrLf
            Resultado &= AddTextoOnOff(IIf(IsDBNull(lector("EMPNIF")), "", lector("EMPNIF")), numCaracteres, Negrita, HorizontalAlignment.Left) & vbCrLf
            Resultado &= AddTextoOnOff(IIf(IsDBNull(lector("EMPEMAIL")), "", lector("EMPEMAIL")), numCaracteres, Negrita, HorizontalAlignment.Left) & vbCrLf
            Resultado &= vbCrLf
            ' These defaults, the current time and "---", stay in place when numVenta is zero or
            ' negative, or when the sale query finds no row.
            Dim Fecha As String = Format(Now, FormatoFecha)
            Dim Cliente As String = "---"
            Dim FormaPago As String = "---"
            Dim Ewallet As String = "---"
            Dim NumCAJA As String = "---"
            Dim NumVentaTexto As String = "---"
            Dim Tienda As String = "---"
            Dim AceptarUltimaLinea As Boolean = False
            If numVenta > 0 Then
                ' Only the first row is read. The table named by tabla must have FECHA,
                ' FINANCIACIONTPV, CLIENTENOMBRE, CLIENTESOLOCOMERCIAL, NUMCAJA, NUMTRANS and
                ' NUMVENTA, and it is matched to VENTASCAJA by till and transaction number.
                Dim consulta As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT " & tabla & ".FECHA," & tabla & ".FINANCIACIONTPV AS FINANCIACION," & tabla & ".CLIENTENOMBRE," & tabla &
                    ".CLIENTESOLOCOMERCIAL,VC.FORMAPAGO,VC.ETIQUETA AS EWallet,VC.NUMCAJA,VC.NUMVENTA,VC.TIENDA FROM " & tabla &
                    " INNER JOIN VENTASCAJA AS VC ON " & tabla & ".NUMCAJA=VC.NUMCAJA AND " & tabla &
                    ".NUMTRANS=VC.NUMVENTA LEFT JOIN VENTASCAJACARGAIMPORTES AS VC1 ON VC.NUMCAJA=VC1.NUMCAJA AND VC.NUMVENTA=VC1.NUMVENTA WHERE " & tabla &
                    ".NUMVENTA=" & numVenta)
                If consulta.Read Then
                    Fecha = Format(IIf(IsDBNull(consulta("FECHA")), "", consulta("FECHA")), FormatoFecha)
                    ' The client name is shown only when CLIENTESOLOCOMERCIAL is greater than
                    ' zero; otherwise "---" is printed.
                    Cliente = IIf(consulta("CLIENTESOLOCOMERCIAL") > 0, consulta("CLIENTENOMBRE"), "---")
                    ' Only financed sales fill the extra fields and enable the address lines. Here
                    ' a DBNull becomes "" instead of "---", which later suppresses the province
                    ' and NIF lines.
                    If consulta("FINANCIACION") > 0 Then
                        AceptarUltimaLinea = True
                        FormaPago = IIf(IsDBNull(consulta("FORMAPAGO")), "---", consulta("FORMAPAGO"))
                        Ewallet = IIf(IsDBNull(consulta("EWallet")), "", consulta("EWallet"))
                        NumCAJA = IIf(IsDBNull(consulta("NUMCAJA")), "", consulta("NUMCAJA"))
                        NumVentaTexto = IIf(IsDBNull(consulta("NUMVENTA")), "", consulta("NUMVENTA"))
                        Tienda = IIf(IsDBNull(consulta("TIENDA")), "", consulta("TIENDA"))
                    End If
                End If
            End If
            Dim nombre As String = IIf(IsDBNull(lector("NOMBRE")), "", lector("NOMBRE"))
            ' The label is fixed to "VENTA ", so NOMBRE does not reach the output. For example,
            ' sale 125 gives "VENTA 125" and "FECHA: " plus the formatted date, both passed to
            ' LineaExtremos.
            nombre = "VENTA "
            Dim fechaTXT As String = "FECHA: "
            Resultado &= AddTextoOnOff(LineaExtremos(numCaracteres, nombre & numVenta, fechaTXT & Fecha), numCaracteres, False, HorizontalAlignment.Center) & vbCrLf
            ' The phone and the client name are joined with no separator.
            Resultado &= AddTextoOnOff(IIf(IsDBNull(lector("CLIENTETELEFONO")), "", lector("CLIENTETELEFONO")) & Cliente, numCaracteres, False, HorizontalAlignment.Left) & vbCrLf
            If AceptarUltimaLinea Then
                Dim ClienteCalle As String = IIf(IsDBNull(lector("CLIENTECALLE")), "", lector("CLIENTECALLE")) & FormaPago
                ' This trims to the ticket width; for example, with numCaracteres 40, a
                ' 45-character string keeps its first 40 characters.
                If ClienteCalle.Length > numCaracteres Then ClienteCalle = ClienteCalle.Substring(0, numCaracteres)
                Resultado &= AddTextoOnOff(ClienteCalle, numCaracteres, False, HorizontalAlignment.Left) & vbCrLf
                Dim ClienteLocalidad As String = IIf(IsDBNull(lector("CLIENTECP")), "", lector("CLIENTECP")) & Ewallet & " " & IIf(IsDBNull(lector("CLIENTELOCALIDAD")), "", lector("CLIENTELOCALIDAD")) & NumCAJA
                If ClienteLocalidad.Length > numCaracteres Then ClienteLocalidad = ClienteLocalidad.Substring(0, numCaracteres)
                Resultado &= AddTextoOnOff(ClienteLocalidad, numCaracteres, False, HorizontalAlignment.Left) & vbCrLf
                Dim ClienteProvincia As String = IIf(IsDBNull(lector("CLIENTEPROVINCIA")), "", lector("CLIENTEPROVINCIA")) & NumVentaTexto
                ' The province line appears only when NUMVENTA was not DBNull, and it is shortened
                ' by CortarTextoLargo instead of Substring.
                If NumVentaTexto.Length > 0 Then
                    ClienteProvincia = CortarTextoLargo(numCaracteres, ClienteProvincia)
                    Resultado &= AddTextoOnOff(ClienteProvincia, numCaracteres, False, HorizontalAlignment.Left) & vbCrLf
                End If
                Dim ClienteNIF As String = IIf(IsDBNull(lector("CLIENTENIF")), "", lector("CLIENTENIF")) & Tienda
                ' The NIF line appears only when TIENDA was not DBNull.
                If Tienda.Length > 0 Then
                    If ClienteNIF.Length > numCaracteres Then ClienteNIF = ClienteNIF.Substring(0, numCaracteres)
                    Resultado &= AddTextoOnOff(ClienteNIF, numCaracteres, False, HorizontalAlignment.Left) & vbCrLf
                End If
            End If
            ' The reader is closed only on the path where it returned a row.
            lector.Close()
        End If
        ' The header always ends with a blank line, even when no data was found.
        Resultado &= vbCrLf

        Return Resultado
    End Function
End Class
