' Builds the header text for a sales ticket. A padding helper fits a detail, an amount and a line
' value into fixed-width columns. A lookup returns a customer's phone field from a database query
' chosen by customer kind. ObtenerTextoPreTicket picks either the pre-ticket or the copy pair of
' header builders and joins their output, passing the shared CodEmpresa field and a width of 60.
Imports ComprobanteManagement
Imports System.Drawing.Printing

Partial Public Class ImprimirVF_F

    'variable global
    Dim CodEmpresa As Integer

    ''' <summary>
    ''' Metodo para formatear la informacion de los datos de cliente y factura para su impresion en el ticket
    ''' </summary>
    Private Function FormatearImpresionTextoTicketCabecera(Cabecera As Integer, CabeceraDetalle As String, CabeceraImporte As String, Linea As String) As String

        ' Prepends the text for 12931 until Linea has at least 10 characters; longer values are
        ' left unchanged.
        Do While Len(Linea) < 10
            Linea = Obtener_Text_Documento_Formateado(12931) + Linea
        Loop
        ' Pads the amount on the left the same way, to at least 9 characters, so amounts line up
        ' on the right.
        Do While Len(CabeceraImporte) < 9
            CabeceraImporte = Obtener_Text_Documento_Formateado(12931) + CabeceraImporte
        Loop
        Dim ContCabecera As Integer
        ' The detail column gets whatever width remains after 20 reserved columns; for example, a
        ' Cabecera of 60 leaves 40.
        ContCabecera = Cabecera - 20

        ' A short detail is padded on the right, and a long one is cut to exactly ContCabecera
        ' characters.
        If Len(CabeceraDetalle) < ContCabecera Then
            Do While Len(CabeceraDetalle) < ContCabecera
                CabeceraDetalle = CabeceraDetalle & Obtener_Text_Documento_Formateado(12931)
            Loop

        Else
            CabeceraDetalle = Mid(CabeceraDetalle, 1, ContCabecera)
        End If
        ' Joins the columns in order: detail, amount, separator, line value.
        Return CabeceraDetalle + CabeceraImporte + Obtener_Text_Documento_Formateado(12931) + Linea
    End Function


    ''' <summary>
    ''' Obtiene la informacion del telefono para formatear la impresion del ticket
    ''' </summary>
    Private Function ObtenerTelefonoCliente(CodCliente As Long, Tipo As String) As String
        Dim cadena As String = ""
        Dim Consulta As String = ""
        ' Tipo selects which query to run, with the customer code appended to it; any other Tipo
        ' returns an empty string.
        If Tipo = Obtener_Text_Documento_Formateado(24168) Then
            Consulta = Obtener_Text_Documento_Formateado(65712) & CodCliente

            Dim dr As DataTableReader
            dr = Conexion.ConsultaBD_DataTableReader(Consulta)
            ' Reads only the first row, and a database null becomes an empty string.
            If dr.Read() Then
                cadena = IIf(IsDBNull(dr(Obtener_Text_Documento_Formateado(65813))), "", dr(Obtener_Text_Documento_Formateado(65813)))
            End If

        ElseIf Tipo = Obtener_Text_Documento_Formateado(8426) Then
            Consulta = Obtener_Text_Documento_Formateado(65838) & CodCliente
            Dim dr2 As DataTableReader
            dr2 = Conexion.ConsultaBD_DataTableReader(Consulta)
            If dr2.Read() Then
                cadena = IIf(IsDBNull(dr2(Obtener_Text_Documento_Formateado(65813))), "", dr2(Obtener_Text_Documento_Formateado(65813)))
            End If

        End If

        Return cadena
    End Function


    ''' <summary>
    ''' Metodo para obtener las lineas de texto necesarias para la impresion de informacion sobre el pre-ticket o su copia
    ''' </summary>
    Public Function ObtenerTextoPreTicket(numVenta As Integer, esPreticket As Boolean, Optional entrega As String = "0", Optional cambio As String = "0,00", Optional valSubtotal As Double = 0, Optional valImpuesto As Double = 0, Optional valrecargo As Double = 0, Optional valdescuento As Double = 0) As String
        Dim ncarat = 60
        Dim cadena As String = ""
        Dim nameDoc = Obtener_Text_Documento_Formateado(10649)
        ' Only the pre-ticket branch replaces the document name; the copy keeps the default from
        ' 10649.
        If esPreticket = True Then

            nameDoc = Obtener_Text_Documento_Formateado(65939)
            cadena = Obtener_ImpresionTextoTicketCabeceraNumeroVenta(ncarat, numVenta, CodEmpresa, nameDoc)
            cadena = cadena + Obtener_ImpresionTextoTicketCabeceraCliente(ncarat, numVenta, CodEmpresa, nameDoc, entrega, cambio)

        Else
            ncarat = 60
            cadena = Obtener_ImpresionTextoTicketCabeceraNumeroVentaCopia(ncarat, numVenta, CodEmpresa, nameDoc)
            cadena = cadena + Obtener_ImpresionTextoTicketCabeceraClienteCopia(ncarat, numVenta, CodEmpresa, nameDoc, entrega, cambio)

        End If
        Return cadena

    End Function


End Class
