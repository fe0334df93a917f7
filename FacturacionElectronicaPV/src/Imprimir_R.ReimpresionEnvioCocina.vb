' Reads and writes the sales tables behind a sale ticket and reprints a kitchen dispatch ticket.
' Each query is built by string concatenation and read through a DataTableReader that is closed
' before returning. Only the first row matters for the single-value lookups.
' ReimpresionEnvioCocina copies its arguments into fields, then either sends the ticket text
' straight to a network printer or prints through a PrintDocument followed by a cut sequence. The
' copy checks and the reservation lookup use the shared objBD, numVenta and codZona fields instead
' of parameters, so those fields must be set before calling them.
Imports System.Drawing.Printing


Partial Public Class Imprimir_R
    Private idEnvio As Long
    Private codZona As Long
    Private nomZona As String
    Private nomSalon As String

    Private numVenta As String
    ''' <summary>
    ''' Connection used by the copy checks and the reservation-date lookup; it must be assigned
    ''' before any of them runs.
    ''' </summary>
    Private objBD As ConexionNet

    'Funcion para obtener la dirección del cliente
    Private Function ObtenerDireccionCliente(ByVal bd As ConexionNet, ByVal codigocliente As Long) As String
        Dim dir As String = ""
        Dim sql As String = "select Direccion from Clientes where Codigo = " & codigocliente
        Dim rd As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If rd.Read Then
            ' A missing customer and a null address both give an empty string.
            dir = IIf(IsDBNull(rd("Direccion")), "", rd("Direccion"))
        End If
        rd.Close()
        Return dir
    End Function

    'Borra los detalles de la tabla temporal
    Public Sub BorrarDetalle_Factura_Temp(ByVal bd As ConexionNet, ByVal numVenta As Long, Optional ByVal codigo As Long = -1, Optional ByVal linea As Integer = -1, Optional ByVal borratodo As Boolean = False)
        ' With the default codigo of -1 every detail row of the sale is deleted. Passing codigo
        ' with borratodo False deletes only that code and line, and also deletes every
        ' FacturasTemp_imp row for the code. Passing codigo with borratodo True again deletes the
        ' whole sale and leaves FacturasTemp_imp untouched.
        Dim sql As String = "delete from FacturasTemp_Det where NumFactura=" & numVenta
        If codigo > -1 Then
            If Not borratodo Then
                sql &= " and Codigo=" & codigo & " and Linea=" & linea
                bd.GrabacionBD("delete from FacturasTemp_imp where NumFactura=" & numVenta & " and Codigo=" & codigo)
            End If
        End If
        bd.GrabacionBD(sql)

    End Sub

    ''' <summary>
    ''' Copies detail rows of the sale into FacturasTemp_Imp with the current date and time. When
    ''' codigo is given, it copies the rows for that code except the given line.
    ''' </summary>
    Public Sub AnularDetalle_Factura_Temp(ByVal bd As ConexionNet, ByVal NumFactura As Long, Optional ByVal codigo As Long = -1, Optional ByVal linea As Integer = -1)
        Dim valores As String
        Dim sql As String = "select * from FacturasTemp_Det where NumFactura=" & NumFactura
        If codigo > -1 Then
            sql &= " and Codigo=" & codigo & " and Linea<>" & linea
        End If
        Dim rd As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        While rd.Read
            ' The cancelled quantity is subtracted. Cantidad 5 with CantidadAnular 2 gives 3.
            ' Equal values give 0, which falls back to the full 5. Cantidad 2 with CantidadAnular
            ' 5 gives -3, which Abs turns into 3.
            Dim cantidad As Double = rd("Cantidad") - rd("CantidadAnular")
            If cantidad = 0 Then
                cantidad = rd("Cantidad")
            Else
                cantidad = Math.Abs(cantidad)
            End If

            ' The values are appended in a fixed order and carry no column names, so adding or
            ' moving one entry shifts every value after it.
            valores = "('" & rd("NumFactura") & "'"
            valores = valores & ",'" & Replace(Convert.ToString(rd("Denominaacion")), "'", "''") & "'"
            valores = valores & ",'" & rd("Codigo") & "'"
            valores = valores & ",'" & cantidad & "'"
            valores = valores & ",'" & rd("Peso1") & "'"
            valores = valores & ",'" & rd("Peso2") & "'"
            valores = valores & ",'" & rd("Tara") & "'"
            valores = valores & ",'" & rd("Precio") & "'"
            ' Both flags are reduced to -1 or 0, whatever other value is stored.
            valores = valores & ",'" & IIf(rd("ConIva") = -1, -1, 0) & "'"
            valores = valores & ",'" & IIf(rd("Modificador") = -1, -1, 0) & "'"
            valores = valores & ",'" & Replace(Convert.ToString(IIf(IsDBNull(rd("SubLinea")), " ", rd("SubLinea"))), "'", "''") & "'"
            valores = valores & ",'" & Replace(Convert.ToString(rd("CodArticuloPadre")), "'", "''") & "'"
            valores = valores & ",'" & Replace(Convert.ToString(rd("CodArticuloIva")), "'", "''") & "'"
            valores = valores & ",'" & Replace(Convert.ToString(rd("EvolutionPda")), "'", "''") & "'"
            valores = valores & ",'" & Replace(Convert.ToString(rd("Camarero")), "'", "''") & "'"
            valores &= ",''"
            ' Date and time come from the local clock, in the current culture's short formats.
            valores = valores & ",'" & DateTime.Now.ToShortDateString() & "'"
            valores = valores & ",'" & DateTime.Now.ToShortTimeString() & "'"
            valores = valores & ",'" & rd("CantidadAnular") & "'"
            ' This runs one extra query for each copied row.
            valores = valores & ",'" & Replace(ObtenerDireccionCliente(bd, NumFactura), "'", "''") & "'"
            valores &= ")"
            bd.Insert_BD_Local("FacturasTemp_Imp", valores, "", False, "")

        End While
        rd.Close()
    End Sub

    ''' <summary>
    ''' Returns True when a 'BORRAR' record exists for the sale in the numVenta field, the zone in
    ''' codZona, and the given type and number.
    ''' </summary>
    Private Function ComprobarBorradoCopia(ByVal TipoFactura As String, ByVal NumFactura As String) As Boolean
        Dim bImprimir As Boolean = False

        Dim sql As String = "Select * from CopiasRealizadas where NumVenta='" & numVenta & "' and TipoFact='" &
            Replace(TipoFactura, "'", "''") & "' and Zona=" & codZona & " and NumFact='" & Replace(NumFactura, "'", "''") & "' and Descrip='BORRAR'"
        Dim dr As DataTableReader = objBD.ConsultaBD_DataTableReader(sql)
        If dr.Read Then bImprimir = True
        dr.Close()

        Return bImprimir

    End Function

    ''' <summary>
    ''' Returns True when a 'COPIA' record exists, matched the same way as in the check above.
    ''' </summary>
    Private Function ComprobarCopiaRealizada(ByVal TipoFactura As String, ByVal NumFactura As String) As Boolean
        Dim bImprimir As Boolean = False

        Dim sql As String = "Select * from CopiasRealizadas where NumVenta='" & numVenta & "' and TipoFact='" &
            Replace(TipoFactura, "'", "''") & "' and Zona=" & codZona & " and NumFact='" & Replace(NumFactura, "'", "''") & "' and Descrip='COPIA'"
        Dim dr As DataTableReader = objBD.ConsultaBD_DataTableReader(sql)
        If dr.Read Then bImprimir = True
        dr.Close()

        Return bImprimir

    End Function

    Public Function ObtenerNombreClienteXCodigo(ByVal bd As ConexionNet, ByVal codigo As Long) As String
        Dim nombre As String = ""
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader("select Naturaleza, Nombre from Clientes where Codigo=" & codigo)
        If dr.Read Then
            ' The result is the name, then a space, then Naturaleza. It is empty when the customer
            ' does not exist.
            nombre = dr("Nombre") & " " & dr("Naturaleza")
        End If
        dr.Close()

        Return nombre
    End Function

    Public Function ObtenerObservacionesEntrega(ByVal bd As ConexionNet, ByVal numventa As Long) As String
        Dim observaciones As String = ""
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader("select Observaciones from Entregas_a_Cuenta where VentaaDomicilio=" & numventa)
        If dr.Read Then
            ' Takes the observations of the first matching delivery row. A null value or no row
            ' gives an empty string.
            observaciones = IIf(IsDBNull(dr("Observaciones")), "", dr("Observaciones"))
        End If
        dr.Close()

        Return observaciones
    End Function

    Public Function ObtenerFechaPedidosReserva(ByVal codmesa As Long) As String
        Dim retval As String = ""
        Dim sql As String = "Select Fecha from Reservas where codMesa=" & codmesa

        Dim dr As DataTableReader = objBD.ConsultaBD_DataTableReader(sql)

        If dr.Read Then
            ' Takes the date of the first reservation found for the table. No row or a null date
            ' gives an empty string.
            retval = IIf(IsDBNull(dr("Fecha")), "", dr("Fecha"))
        End If
        dr.Close()

        Return retval

    End Function

    ''' <summary>
    ''' Printer name, or printer identifier, chosen for the ticket being reprinted.
    ''' </summary>
    Private impticket As String

    ''' <summary>
    ''' Stores the print settings and sale identity in fields so the page handler and the helpers
    ''' can read them. Then it prints according to the printer's mode.
    ''' </summary>
    Public Sub ReimpresionEnvioCocina(ByVal numCaracteres As Integer,
                                      ByVal numVenta As Long, ByVal numdecimales As Integer,
                                      ByVal impticket As String, idEnvio As Long,
                                      ByVal codZona As Long, ByVal nomZona As String, ByVal nomSalon As String)

        Me.numCaracteres = numCaracteres
        ' The Long sale number is stored in a String field, the form the copy-check queries
        ' expect.
        Me.numVenta = numVenta
        Me.numdecimales = numdecimales
        Me.impticket = impticket
        Me.codZona = codZona
        Me.nomZona = nomZona
        Me.nomSalon = nomSalon
        Me.idEnvio = idEnvio

        ' The cut sequence is fetched once up front so both printing branches use the same one.
        secuenciaCorte = obtenerSecuenciaCorte(2)

        'Obtiene modo Impresión
        Dim modoImpresion As Integer = ObtenerModoImpresion(impticket)

        'Compruebo que me han mandado el nombre de una impresora
        If Me.impticket.Length > 0 Then

            ' Mode 1 sends the ticket text directly over the network rather than through the
            ' Windows spooler.
            If (modoImpresion = 1) Then

                Dim ipimpresora As String = obtenerIPImpresora_Via_IP()

                If ipimpresora.Length > 0 Then

                    ' Port 9100 is appended to the address returned by the lookup. The send is
                    ' skipped when no address is found.
                    ipimpresora &= ":9100"

                    SendStringToPrinter(ipimpresora, Me.impticket, secuenciaCorte, False, -1, Nothing, 0)
                End If

            Else
                ' A name containing "exportar", in any case, skips printing altogether.
                If Not LCase(Me.impticket).Contains("exportar") Then

                    'Creamos el PrintDocument
                    Dim docImpresion As New PrintDocument
                    'Me digo cual es la impresora a la que tengo que mandar la impresion
                    docImpresion.PrinterSettings.PrinterName = Me.impticket
                    ' StandardPrintController prints without the progress dialog that
                    ' PrintDocument shows by default.
                    docImpresion.PrintController = New StandardPrintController()
                    Dim fuenteTipoPapel As New PaperSource
                    fuenteTipoPapel.SourceName = "Cut Paper"
                    fuenteTipoPapel.RawKind = 276
                    docImpresion.DefaultPageSettings.PaperSource = fuenteTipoPapel
                    'Doy de alta el evento que se encarga de ir enviando cada linea a la impresora
                    AddHandler docImpresion.PrintPage, AddressOf pd_imprimirticket_Piepagina
                    'Envio a imprimir el ticket de la zona activa
                    docImpresion.Print()
                    ' The cut is sent only after Print returns, and only when a cut sequence
                    ' exists.
                    If secuenciaCorte.Length > 0 Then
                        CortarTicket(Me.impticket, secuenciaCorte, "")
                    End If

                End If

            End If

        Else

            ' An empty printer name only shows this message. Nothing is sent.
            MsgBox("Impresora para la impresión de tickets no Activa.", MsgBoxStyle.Information)

        End If
    End Sub
End Class
