' Builds the plain-text body of a sale ticket, 60 characters wide, from database rows.
' ObtenerTextoPreTicket chooses between two pairs of helpers, a provider header plus detail or a
' client header plus detail, and joins their text. The client header reads a store configuration
' row and then, for a positive sale id, the sale row joined to its vendor. The objConexionAux and
' anchoImpresora fields are shared by every helper, so both must be set before any ticket is
' requested.
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec
Imports System.Web
Imports System.Drawing.Imaging
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json.Linq
Partial Public Class Imprimir_T
    ''' <summary>
    ''' Every query goes through this connection wrapper. If it is still Nothing, the first query
    ''' raises a NullReferenceException.
    ''' </summary>
    Private objConexionAux As ConexionNet
    ''' <summary>
    ''' Passed unchanged to each helper as its anchoVenta argument.
    ''' </summary>
    Private anchoImpresora As Integer
    ''' <summary>
    ''' When esPreticket is True, the ticket uses the provider header and detail. Otherwise it uses
    ''' the client header and detail. entrega and cambio go only to the detail builders, and the
    ''' default cambio "0,00" uses a comma as the decimal separator.
    ''' </summary>
    Public Function ObtenerTextoPreTicket(numVenta As Integer, esPreticket As Boolean, Optional entrega As String = "0", Optional cambio As String = "0,00" _
                                          , Optional valSubtotal As Double = 0, Optional valImpuesto As Double = 0, Optional valrecargo As Double = 0, Optional valdescuento As Double = 0) As String
        Dim retorno As String
        ' Both branches render at 60 columns. That width is later used to justify lines and to cut
        ' long ones.
        Dim anchoMax As Integer = 60
        retorno = ""
        Dim titulo As String = "PRE-TICKET"
        If esPreticket Then
            titulo = "PRE-TICKET"
            retorno = obtenerCabeceraProveedorPT(anchoMax, numVenta, anchoImpresora, titulo)
            retorno = retorno & obtenerDetallePT(anchoMax, numVenta, anchoImpresora, titulo, entrega, cambio)
        Else
            anchoMax = 60
            retorno = obtenerCabeceraClientePT(anchoMax, numVenta, anchoImpresora, titulo)
            retorno = retorno & obtenerDetalleCliPT(anchoMax, numVenta, anchoImpresora, titulo, entrega, cambio)
        End If
        Return retorno
    End Function

    ''' <summary>
    ''' The first LC_YFVTE row whose num_disp_emp is null or empty serves as the store
    ''' configuration. If there is no such row, nothing is rendered and "" is returned.
    ''' </summary>
    Private Function obtenerCabeceraClientePT(anchoMaximo As Integer, ByVal id_venta As Long, ByVal anchoVenta As Integer, ByVal titulo As String) As String
        Dim retorno As String = ""
        Dim data As DataTableReader
        data = objConexionAux.ConsultaBD_DataTableReader("SELECT  * FROM [dbo].[LC_YFVTE] where ISNULL(num_disp_emp,'')='' ")
        If data.Read Then
            ' The touch flag sets the centering mode only for the store lines below. The sale
            ' lines further down always pass False.
            Dim sw As Boolean = data("touch")


            retorno = retorno & vbCrLf
            ' Each IIf turns a DBNull column into "" so that centrarVenta always receives a
            ' string.
            retorno = retorno & centrarVenta(IIf(IsDBNull(data("texto_cabecera")), "", data("texto_cabecera")), anchoMaximo, sw, HorizontalAlignment.Left) & vbCrLf
            retorno = retorno & centrarVenta(IIf(IsDBNull(data("direccion")), "", data("direccion")), anchoMaximo, sw, HorizontalAlignment.Left) & vbCrLf
            retorno = retorno & centrarVenta(IIf(IsDBNull(data("ciudad")), "", data("ciudad")), anchoMaximo, sw, HorizontalAlignment.Left) & vbCrLf
            retorno = retorno & centrarVenta(IIf(IsDBNull(data("cod_postal")), "", data("cod_postal")), anchoMaximo, sw, HorizontalAlignment.Left) & vbCrLf
            retorno = retorno & centrarVenta(IIf(IsDBNull(data("telefono")), "", data("telefono")), anchoMaximo, sw, HorizontalAlignment.Left) & vbCrLf
            retorno = retorno & centrarVenta(IIf(IsDBNull(data("web")), "", data("web")), anchoMaximo, sw, HorizontalAlignment.Left) & vbCrLf
            retorno = retorno & centrarVenta(IIf(IsDBNull(data("tienda")), "", data("tienda")), anchoMaximo, sw, HorizontalAlignment.Left) & vbCrLf
            retorno = retorno & centrarVenta(IIf(IsDBNull(data("")), "", data("")), anchoMaximo, sw, HorizontalAlignment.Left) & vbCrLf
            retorno = retorno + Chr(17) & vbCrLf

            ' This is the fallback date, used when id_venta is not positive or no sale row is
            ' found.
            Dim fecha As String = Format(Now, "dd/MM/yyyy HH:mm")
            Dim caja As String = ""
            Dim hora As String = ""
            Dim empleado As String = ""
            Dim vendedor As String = ""
            Dim direccionVenta As String = ""
            Dim cliVendedor As String = ""
            Dim HayVendedor As Boolean = False
            Dim etiquetaNumero, etiquetaFecha As String
            ' The sale is queried only for positive ids. Because id_venta is a Long, CStr
            ' concatenates only digits, plus a sign, into the SQL.
            If id_venta > 0 Then
                Dim dataAux As DataTableReader
                ' The left join keeps a sale that has no matching vendor. In that case CliVendedor
                ' comes back null.
                Dim sql As String = "select  V.*, num_factura, letra, num_disp_emp, num_disp_fac, num_serie, U.des_vendedor as CliVendedor" _
                    & " from [dbo].[LC_YFVTE]  V" _
                    & " left join [dbo].[PVT_USUSS] U on U.cod_vendedor = V.cod_vendedor" _
                    & " " _
                    & " where id_venta=" & CStr(id_venta)

                dataAux = objConexionAux.ConsultaBD_DataTableReader(sql)
                If dataAux.Read Then
                    fecha = Format(IIf(IsDBNull(dataAux("fecha")), "", dataAux("fecha")), "dd/MM/yyyy HH:mm")
                    If Not IsDBNull(dataAux("num_disp_fac")) AndAlso dataAux("num_disp_fac") > 0 Then
                        HayVendedor = True
                        hora = IIf(IsDBNull(dataAux("num_disp_fac")), "", dataAux("num_disp_fac"))
                        empleado = IIf(IsDBNull(dataAux("num_disp_emp")), "", dataAux("num_disp_emp"))
                        vendedor = IIf(IsDBNull(dataAux("num_serie")), "", dataAux("num_serie"))
                        ' If num_serie is empty, the vendedor column is used instead.
                        If vendedor = "" Then vendedor = IIf(IsDBNull(dataAux("vendedor")), "", dataAux("vendedor"))
                        direccionVenta = IIf(IsDBNull(dataAux("direccion")), "", dataAux("direccion"))
                        cliVendedor = IIf(IsDBNull(dataAux("CliVendedor")), "", dataAux("CliVendedor"))
                    End If
                    ' caja is taken whether or not the seller condition held.
                    caja = CStr(dataAux("caja"))
                End If
                dataAux.Close()
            End If

            etiquetaNumero = IIf(IsDBNull(data("")), "", data(""))
            If LCase(titulo) = "" Then
                etiquetaNumero = ""
            ElseIf LCase(titulo) = "" Then
                etiquetaNumero = ""
            ElseIf LCase(titulo) = "" Then
                etiquetaNumero = ""
            End If
            etiquetaNumero = "No.:   "
            etiquetaFecha = "Fecha: "
            ' justificarTexto places the number at the left and the date at the right within the
            ' 60 columns. For example, id_venta 125 yields "No.:   125" on the left.
            retorno = retorno & centrarVenta(justificarTexto(anchoMaximo, etiquetaNumero & CStr(id_venta), etiquetaFecha & fecha), anchoMaximo, False, HorizontalAlignment.Left) & vbCrLf
            retorno = retorno & centrarVenta(IIf(IsDBNull(data("")), "", data("")) & caja, anchoMaximo, False, HorizontalAlignment.Left) & vbCrLf

            If HayVendedor Then
                Dim lineaHora As String = IIf(IsDBNull(data("")), "", data("")) & hora
                ' Over-long lines are cut rather than wrapped. A 75-character line keeps only its
                ' first 60 characters.
                If lineaHora.Length > anchoMaximo Then lineaHora = lineaHora.Substring(0, anchoMaximo)
                retorno = retorno & centrarVenta(lineaHora, anchoMaximo, False, HorizontalAlignment.Left) & vbCrLf
                Dim lineaVendedor As String = IIf(IsDBNull(data("")), "", data("")) & empleado & " V: " & IIf(IsDBNull(data("")), "", data("")) & vendedor
                If lineaVendedor.Length > anchoMaximo Then lineaVendedor = lineaVendedor.Substring(0, anchoMaximo)
                retorno = retorno & centrarVenta(lineaVendedor, anchoMaximo, False, HorizontalAlignment.Left) & vbCrLf
                Dim lineaDireccion As String = IIf(IsDBNull(data("")), "", data("")) & direccionVenta
                ' The address line appears only when the sale has an address. It goes through
                ' ajustarTexto instead of being cut with Substring.
                If direccionVenta.Length > 0 Then
                    lineaDireccion = ajustarTexto(anchoMaximo, lineaDireccion)
                    retorno = retorno & centrarVenta(lineaDireccion, anchoMaximo, False, HorizontalAlignment.Left) & vbCrLf
                End If
                Dim lineaCliVendedor As String = IIf(IsDBNull(data("")), "", data("")) & cliVendedor
                ' The vendor-name line is added only when the join returned a name, and it is
                ' truncated to 60 columns.
                If cliVendedor.Length > 0 Then
                    If lineaCliVendedor.Length > anchoMaximo Then lineaCliVendedor = lineaCliVendedor.Substring(0, anchoMaximo)
                    retorno = retorno & centrarVenta(lineaCliVendedor, anchoMaximo, False, HorizontalAlignment.Left) & vbCrLf
                End If
            End If
        End If
        data.Close()
        Return retorno
    End Function
End Class
