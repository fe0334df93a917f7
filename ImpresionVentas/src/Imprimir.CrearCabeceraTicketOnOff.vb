' Builds the text header of a sales ticket from the first row of Centros and, when a document
' number is given, from that document's row in the table named by tabla. Each line goes through
' AddTextoOnOff at width numCaracteres. The centre lines use the centre's Negrita flag, while the
' document and customer-name lines are always bold. The document line's label comes from the table
' name or, under esRepDom, from PreFacturasTemporales. Documents whose Estancia is above zero also
' get four left-aligned customer lines, each led by a caption from the Fax1 to Fax5 columns of
' Centros. If Centros has no rows, the result is an empty string.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec
Imports Utilidades.Cadenas
Imports Utilidades.Ficheros

Partial Public Class Imprimir

    Private Function CrearCabeceraTicketOnOff(numCaracteres As Integer, numVenta As Long, numdecimales As Integer, tabla As String) As String
        Dim codigo As String = ""
        ' Only the first Centros row is read, and the reader stays open to the end because Serie,
        ' Cabecera1 and the Fax captions are read from it later.
        Dim dt = _database.ConsultaBD_DataTableReader("SELECT Centros.* FROM Centros ")
        If dt.Read Then
            ' The name line keeps AddTextoOnOff's default alignment, and every other centre line
            ' is right-aligned.
            Dim negrita As Boolean = dt("Negrita")
            codigo = AddTextoOnOff(IIf(IsDBNull(dt("Nombre")), "", dt("Nombre")), numCaracteres, negrita)
            codigo += AddTextoOnOff(IIf(IsDBNull(dt("Direccion")), "", dt("Direccion")), numCaracteres, negrita, HorizontalAlignment.Right)
            codigo += AddTextoOnOff(IIf(IsDBNull(dt("DireccionLinea2")), "", dt("DireccionLinea2")), numCaracteres, negrita, HorizontalAlignment.Right)
            codigo += AddTextoOnOff(IIf(IsDBNull(dt("CodPostal")), "", dt("CodPostal")), numCaracteres, negrita, HorizontalAlignment.Right)
            codigo += AddTextoOnOff(IIf(IsDBNull(dt("Poblacion")), "", dt("Poblacion")), numCaracteres, negrita, HorizontalAlignment.Right)
            codigo += AddTextoOnOff(IIf(IsDBNull(dt("NIF")), "", dt("NIF")), numCaracteres, negrita, HorizontalAlignment.Right)
            codigo += AddTextoOnOff(IIf(IsDBNull(dt("Telefono")), "", dt("Telefono")), numCaracteres, negrita, HorizontalAlignment.Right)
            codigo += AddTextoOnOff(IIf(IsDBNull(dt("Telefono2")), "", dt("Telefono2")), numCaracteres, negrita, HorizontalAlignment.Right)
            ' The Nota0 line is added only when the upper-cased connection string contains
            ' MOVIL01.
            If UCase(_database.conexion.ConnectionString).Contains("MOVIL01") Then
                codigo += AddTextoOnOff(IIf(IsDBNull(dt("Nota0")), "", dt("Nota0")), numCaracteres, negrita, HorizontalAlignment.Right)
            End If
            codigo += vbNewLine
            ' The current time is the fallback date, replaced by the document's Fecha when its row
            ' is found.
            Dim f As String = Format(Now, "dd/MM/yyyy HH:mm")

            Dim nombreCliente As String = ""
            Dim refEstancia As String = ""
            Dim telCli As String = ""
            Dim direccionCliente As String = ""
            Dim dirEnvioCliente As String = ""
            Dim notaCliente As String = ""
            Dim usaRef = False
            ' All customer fields stay empty unless numVenta is above zero and the document row
            ' exists.
            If numVenta > 0 Then
                Dim dtCobro = _database.ConsultaBD_DataTableReader("SELECT " + tabla + ".Fecha, " + tabla + ".Entrega, " + tabla + ".Estancia, " + tabla + ".NombreEstancia, " + tabla + ".Referencia, " + tabla + ".* FROM " + tabla + " WHERE " + tabla + ".Numero = " & numVenta)
                If dtCobro.Read Then
                    f = Format(IIf(IsDBNull(dtCobro("Fecha")), "", dtCobro("Fecha")), "dd/MM/yyyy HH:mm")
                    ' The customer name is shown only when Entrega is above zero.
                    nombreCliente = IIf(dtCobro("Entrega") > 0, dtCobro("NombreEstancia"), "")
                    If dtCobro("Estancia") > 0 Then
                        usaRef = True
                        ' A null Referencia prints as STD.
                        refEstancia = IIf(IsDBNull(dtCobro("Referencia")), "STD", dtCobro("Referencia"))
                        telCli = IIf(IsDBNull(dtCobro("TelefonoEstancia")), "", dtCobro("TelefonoEstancia"))
                        direccionCliente = IIf(IsDBNull(dtCobro("DirecEstancia")), "", dtCobro("DirecEstancia"))
                        dirEnvioCliente = IIf(IsDBNull(dtCobro("DirecEntrega")), "", dtCobro("DirecEntrega"))
                        notaCliente = IIf(IsDBNull(dtCobro("NotaEstancia")), "", dtCobro("NotaEstancia"))
                    End If
                End If
            End If

            ' Serie is the default label, and only the three known table names override it; for
            ' example, tabla "Factura" lowercases to "factura" and gives "FACTURA: ".
            Dim nombreNumFra As String = IIf(IsDBNull(dt("Serie")), "", dt("Serie"))

            If LCase(tabla) = "factura" Then
                nombreNumFra = "FACTURA: "
            ElseIf LCase(tabla) = "albaran" Then
                nombreNumFra = "ALBARAN: "
            ElseIf LCase(tabla) = "presupuesto" Then
                If esPeruChile() Then
                    nombreNumFra = "PROFORMA: "
                Else
                    nombreNumFra = "PRESUPUESTO "
                End If
            End If

            ' For a matching prefactura, WebSerie 1 gives SOLI.100% and 2 to 4 give NOTA ENTREGA,
            ' while null or any other value keeps the earlier label.
            If esRepDom() Then
                'Comprobamos si viene de tpv o de pedidos
                Dim dt3 = _database.ConsultaBD_DataTableReader("SELECT PreFacturasTemporales.* FROM PreFacturasTemporales WHERE PreFacturasTemporales.NumFactura = " & numVenta)
                If dt3.Read Then
                    If IsDBNull(dt3("WebSerie")) Then
                    Else
                        Dim swebserie = dt3("WebSerie")
                        Select Case swebserie
                            Case 1
                                nombreNumFra = "SOLI.100% "
                            Case 2
                                nombreNumFra = "NOTA ENTREGA "
                            Case 3
                                nombreNumFra = "NOTA ENTREGA "
                            Case 4
                                nombreNumFra = "NOTA ENTREGA "
                        End Select
                    End If
                    ' NumFraWeb is printed when present, otherwise numVenta, and the date then
                    ' goes on its own bold line.
                    Dim Snumfrasinserie As String = IIf(IsDBNull(dt3("NumFraWeb")), (numVenta), (dt3("NumFraWeb")))
                    codigo += AddTextoOnOff((nombreNumFra & Snumfrasinserie), numCaracteres, True)
                    codigo += AddTextoOnOff("FECHA: " & f, numCaracteres, True)
                Else
                    ' Without a prefactura row, the label with number and the date are combined
                    ' through LineaExtremos as in the other branch.
                    codigo += AddTextoOnOff(LineaExtremos(numCaracteres, (nombreNumFra & numVenta), f), numCaracteres, True)
                End If
                dt3.Close()
            Else
                codigo += AddTextoOnOff(LineaExtremos(numCaracteres, (nombreNumFra & numVenta), f), numCaracteres, True)
            End If

            ' The Cabecera1 caption is followed directly by the customer name, which is empty when
            ' Entrega is not above zero.
            codigo += AddTextoOnOff(IIf(IsDBNull(dt("Cabecera1")), "", dt("Cabecera1")) & nombreCliente, numCaracteres, True)

            ' The customer block appears only for documents whose Estancia is above zero.
            If usaRef Then
                Dim lineaCliente As String = IIf(IsDBNull(dt("Fax1")), "", dt("Fax1")) & refEstancia
                ' Overlong lines are cut to the width; for example, a 40-character line at width
                ' 32 keeps its first 32 characters.
                If lineaCliente.Length > numCaracteres Then
                    lineaCliente = lineaCliente.Substring(0, numCaracteres)
                End If
                codigo += AddTextoOnOff(lineaCliente, numCaracteres, False, Alineado:=HorizontalAlignment.Left)

                ' The Fax2 caption and phone, then a space, then the Fax5 caption and address
                ' share one line before truncation.
                Dim direccion1 As String = IIf(IsDBNull(dt("Fax2")), "", dt("Fax2")) & telCli & " " & IIf(IsDBNull(dt("Fax5")), "", dt("Fax5")) & direccionCliente
                If direccion1.Length > numCaracteres Then
                    direccion1 = direccion1.Substring(0, numCaracteres)
                End If
                codigo += AddTextoOnOff(direccion1, numCaracteres, False, Alineado:=HorizontalAlignment.Left)

                Dim direccion2 As String = IIf(IsDBNull(dt("Fax3")), "", dt("Fax3")) & dirEnvioCliente
                ' The delivery address is shortened through CortarTextoLargo rather than
                ' Substring.
                direccion2 = CortarTextoLargo(numCaracteres, direccion2)
                codigo += AddTextoOnOff(direccion2, numCaracteres, False, Alineado:=HorizontalAlignment.Left)

                Dim telefono As String = IIf(IsDBNull(dt("Fax4")), "", dt("Fax4")) & notaCliente
                If telefono.Length > numCaracteres Then
                    telefono = telefono.Substring(0, numCaracteres)
                End If
                codigo += AddTextoOnOff(telefono, numCaracteres, False, Alineado:=HorizontalAlignment.Left)

            End If
            ' Closing the centre reader happens only inside the branch where a row was read.
            dt.Close()
        End If

        Return codigo

    End Function

End Class
