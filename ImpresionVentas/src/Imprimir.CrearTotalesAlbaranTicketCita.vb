' Builds two fixed-width plain-text ticket sections: the closing totals of a delivery note and a
' full appointment ticket. Both read rows through _database.ConsultaBD_DataTableReader with SQL
' built from the given number. They pad or centre each line to numCaracteres columns and join
' lines with vbCrLf. Each ends with the blank lines counted by ObtenerNumLineasEnBlanco.
Imports System.Drawing.Printing
Imports ConexionBD.ConexionBD
Imports Utilidades.Varios
Imports Utilidades
Imports ThoughtWorks.QRCode.Codec


Partial Public Class Imprimir

    ''' <summary>
    ''' Returns the totals block for sale numVenta: a dash rule, one line per tax breakdown row,
    ''' discount and carriage lines when non-zero, the grand total, a date and time footer, then
    ''' trailing blank lines. Amounts use numDecimales digits with digit grouping.
    ''' </summary>
    Private Function CrearTotalesAlbaran(ByVal numCaracteres As Integer, ByVal numVenta As Integer,
                                     ByVal numDecimales As Integer) As String

        Dim resultado As String = ""
        Dim dataReader As DataTableReader
        Dim cadena1 As String
        Dim cadena2 As String
        Dim contLinea As Integer
        Dim total As Double = 0

        resultado = CrearGuiones(numCaracteres) & vbCrLf

        '-------Imprimimos las bases imponibles de cada impuesto---------------------------------------------------------'
        Dim tipoImposiciones As String = ""
        Dim totalNetoMasImputestoAplicado As Double
        Dim totalImpuesto As Double
        Dim dataReaderFP As DataTableReader
        Dim formasPago As String = ""

        ' Joins the sale's breakdown rows with the taxes table on the tax series, giving one row
        ' per tax type applied.
        tipoImposiciones = "select * from facturasventasdesglose, impuestos where " &
                "impuestos.`Numserie` = facturasventasdesglose.TiposImpuestos and numFactura=" & numVenta & ""

        dataReaderFP = _database.ConsultaBD_DataTableReader(tipoImposiciones)
        While dataReaderFP.Read
            totalNetoMasImputestoAplicado = dataReaderFP("TotalNetoMasImpuestoAplicado")
            ' Rounding to six places absorbs floating error before Fix truncates to cents: 0.29
            ' scales to 28.999999999999996, rounds to 29 and prints 0.29, while 12.345 scales to
            ' 1234.5 and truncates to 12.34.
            totalNetoMasImputestoAplicado = Fix(Math.Round(100 * totalNetoMasImputestoAplicado, 6)) / 100
            totalImpuesto = dataReaderFP("total") - totalNetoMasImputestoAplicado
            totalImpuesto = Fix(Math.Round(100 * totalImpuesto, 6)) / 100
            ' Each tax line joins the tax name, the row's Decripcion and the net-plus-tax amount,
            ' and is collected in formasPago so all of them follow the opening rule.
            formasPago = formasPago & LineaDesglosesImpuestos(ObtenerNombreImpuesto() & " " & dataReaderFP.Item("Decripcion") & " % ", "", FormatNumber(totalNetoMasImputestoAplicado, numDecimales, , , Microsoft.VisualBasic.TriState.True), numCaracteres) & vbCrLf
        End While
        resultado &= formasPago

        ' totales ALBARENES
        dataReader = _database.ConsultaBD_DataTableReader("select *  from `totales albarenes` where NumFactura=" & numVenta)


        ' Only the first totals row is used; if none exists the totals block is skipped, but the
        ' blank lines and date footer below are still written.
        If dataReader.Read Then
            total = CDbl(dataReader("total"))

            ' DBNull is tested first so the comparison with zero runs only on a real value; a zero
            ' discount prints no line.
            If Not IsDBNull(dataReader("DescuentoAlbaran")) Then
                If dataReader("DescuentoAlbaran") <> 0 Then

                    Dim descuento As String = FormatNumber(dataReader("DescuentoAlbaran"), numDecimales, , , Microsoft.VisualBasic.TriState.True)

                    cadena1 = "Descuento albaran " & dataReader.Item("Dto") & " % "

                    ' Right-pads the label so the amount ends at the right margin: at width 32
                    ' with amount "5.00" the label grows to 28 characters, while a longer label
                    ' gets no padding and overruns the width.
                    While cadena1.Length < (numCaracteres - descuento.Length)
                        cadena1 &= " "
                    End While
                    resultado &= cadena1 & descuento & vbCrLf

                End If
            End If


            If Not IsDBNull(dataReader("portesAlbaran")) Then
                If dataReader("portesAlbaran") <> 0 Then
                    Dim portes As String = ""
                    portes &= FormatNumber(dataReader("portesAlbaran"), numDecimales, , , Microsoft.VisualBasic.TriState.True)

                    cadena2 = "Portes del albaran: " & dataReader.Item("") & " % "


                    While cadena2.Length < (numCaracteres - portes.Length)
                        cadena2 &= " "
                    End While


                    resultado &= cadena2 & portes & vbCrLf
                End If
            End If


            If Not IsDBNull(dataReader("")) Then
                If dataReader("") > 0 Then
                    Dim importe As String = FormatNumber(dataReader(""), numDecimales, , , Microsoft.VisualBasic.TriState.True)

                    Dim cadena3 As String = ""

                    While cadena3.Length < (numCaracteres - importe.Length)
                        cadena3 &= " "
                    End While

                    resultado &= cadena3 & importe & vbCrLf
                End If
            End If

            ' A ten-dash rule pushed to the right edge sits above the total.
            resultado &= TextoDerecha(CrearGuiones(10), numCaracteres) & vbCrLf

            cadena1 = FormatNumber(dataReader("total"), numDecimales, , , Microsoft.VisualBasic.TriState.True)


            ' For any width under 88 the right-hand side is zero or negative, so this loop adds
            ' nothing and the alignment comes from the next loop.
            While cadena1.Length < (numCaracteres / 11 - "Total : ".Length)
                cadena1 = " " & cadena1
            End While

            cadena1 = "Total : " & cadena1


            ' Left-pads "Total : amount" to the full width so it ends at the right margin.
            While cadena1.Length < numCaracteres
                cadena1 = " " & cadena1
            End While

            resultado &= cadena1 & vbCrLf
        End If


        ' Four blank lines separate the totals from the footer rule.
        resultado &= vbCrLf
        resultado &= vbCrLf
        resultado &= vbCrLf
        resultado = resultado & vbCrLf


        resultado &= CrearGuiones(numCaracteres) & vbCrLf
        cadena1 = DateTime.Now.ToShortDateString
        ' "HH" is the 24-hour clock, so 14:05:09 prints as 14:05:09.
        cadena2 = Format(DateTime.Now, "HH:mm:ss")

        ' Left-pads the time so date plus time fill exactly numCaracteres, with the date at the
        ' left edge and the time at the right.
        While cadena2.Length < (numCaracteres - cadena1.Length)
            cadena2 = " " & cadena2
        End While

        resultado &= cadena1 & cadena2 & vbCrLf

        ' A count of zero or less adds no lines.
        contLinea = ObtenerNumLineasEnBlanco()


        For i As Integer = 1 To contLinea
            resultado &= vbCrLf
        Next

        Return resultado
    End Function

    ''' <summary>
    ''' Returns an appointment ticket for numCita: centred header lines, number, creation and agreed
    ''' dates, employee, subject text and the company's ticket conditions, then trailing blank
    ''' lines.
    ''' </summary>
    Private Function CrearTicketCita(numCaracteres As Integer, numCita As Long) As String


        Dim resultado As String = ""
        Dim sql As String
        Dim dataReader As DataTableReader
        Dim cadena As String
        Dim numLineasEnBlanco As Integer

        sql = "select * from citasclientes" & " where numCita = " & numCita

        dataReader = _database.ConsultaBD_DataTableReader(sql)

        ' If no appointment matches, the result holds only the trailing blank lines.
        If dataReader.Read Then

            'Imprimir Cabecera
            Dim dataReaderLineasCabecera As DataTableReader
            ' Only header lines flagged to show are printed, centred, and lines that are blank
            ' after trimming are dropped.
            dataReaderLineasCabecera = _database.ConsultaBD_DataTableReader("select * from lineascabecera where mostrar = true")
            While dataReaderLineasCabecera.Read
                Dim LineaCabeceraTextoCentrado As String = TextoCentro(dataReaderLineasCabecera.Item("textoLinea"), numCaracteres)
                If Trim(LineaCabeceraTextoCentrado).Length > 0 Then
                    resultado &= LineaCabeceraTextoCentrado & vbCrLf
                End If
            End While
            resultado &= vbCrLf

            ' Number, dates and employee come from the first matching row only.
            cadena = "Num. Cita: " & dataReader.Item("NumCita") & " " & dataReader.Item("serie")

            resultado &= cortarTexto(cadena, numCaracteres) & vbCrLf

            cadena = "Citado el: " & FormatDateTime(dataReader.Item("FechaCreada"), DateFormat.GeneralDate)
            resultado &= cortarTexto(cadena, numCaracteres) & vbCrLf

            cadena = "Para el: " & FormatDateTime(dataReader.Item("fechaAcordada"), DateFormat.GeneralDate)
            resultado &= cortarTexto(cadena, numCaracteres) & vbCrLf

            cadena = "Para Empleado: " & dataReader.Item("nombre") & " " & dataReader.Item("apellido")

            resultado &= cortarTexto(cadena, numCaracteres) & vbCrLf

            resultado &= vbCrLf

            cadena = TextoCentro("CONCEPTO:", numCaracteres)

            resultado &= cortarTexto(cadena, numCaracteres) & vbCrLf
            resultado &= CrearGuiones(numCaracteres) & vbCrLf
            cadena = dataReader.Item("Asunto")

            resultado &= cortarTexto(cadena, numCaracteres) & vbCrLf

            ' Any further rows for the same number add their Asunto as extra subject lines.
            While dataReader.Read
                cadena = dataReader.Item("Asunto")

                resultado &= cortarTexto(cadena, numCaracteres) & vbCrLf
            End While
            resultado &= CrearGuiones(numCaracteres) & vbCrLf

            '------------Imprimir Condiciones bajo--------------------- '
            Dim Sql2 As String = "Select  `CondicionesBajoTicket` from `empresa`"
            ' Only the first row of empresa supplies the conditions text.
            Dim dataReader2 As DataTableReader = _database.ConsultaBD_DataTableReader(Sql2)

            If dataReader2.Read() Then
                If IsDBNull(dataReader2.Item("CondicionesBajoTicket")) = False Then
                    If dataReader2.Item("CondicionesBajoTicket").ToString.Length > 0 Then
                        ' Longer text is cut into width-sized pieces with the 1-based Mid: 70
                        ' characters at width 32 give pieces starting at 1, 33 and 65, of 32, 32
                        ' and 6 characters.
                        If dataReader2.Item("CondicionesBajoTicket").ToString.Length > numCaracteres Then
                            Dim j As Integer = 1
                            While j <= dataReader2.Item("CondicionesBajoTicket").ToString.Length
                                resultado &= Mid(dataReader2.Item("CondicionesBajoTicket"), j, numCaracteres) & vbCrLf
                                j += numCaracteres
                            End While
                        Else
                            resultado &= dataReader2.Item("CondicionesBajoTicket") & vbCrLf
                        End If
                    End If
                End If
            End If
        End If

        'Imprimir saltos de Lineas Final
        numLineasEnBlanco = ObtenerNumLineasEnBlanco()
        ' These lines are added whether or not the appointment was found.
        For i As Integer = 1 To numLineasEnBlanco
            resultado &= vbCrLf
        Next

        Return resultado
    End Function

End Class
