' Builds the text of a ticket's header block, sized to anchoTicket columns, from one row read
' through conexionDatos, with per-document details layered over it. The first row read supplies
' eight header lines, labels and a default prefix. When idDocumento is positive, a second query
' against the table named by tabla replaces the current date, the amount and the promotion fields.
' The prefix is then overridden by tabla and, when c8bb8a2be804196ee7e54a31d9247f6af returns True,
' by a relation row. Every line goes through AlinearEnAncho, and the readers are closed in the
' order they were opened.
Imports ComunicacionProsegur.Protocolo_OSI.Aplicacion
Imports FacturacionElectronicaPV.BaseDeDatos

Partial Public Class Imprimir_T


    ''' <summary>
    ''' Returns the concatenated aligned lines, or an empty string when the first query yields no
    ''' row; opcion is not read in this body.
    ''' </summary>
    Private Function BloqueCabeceraDocumento(ByVal anchoTicket As Integer, ByVal idDocumento As Long, ByVal opcion As Integer, ByVal tabla As String) As String
        Dim texto As String = ""
        Dim reader As System.Data.DataTableReader
        ' Only the first row of this reader is used; its columns feed the eight header lines, the
        ' default prefix and every label written below.
        reader = conexionDatos.ConsultaBD_DataTableReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(37830))
        If reader.Read Then
            ' The bold flag from the row applies only to the eight header lines; every later line
            ' passes False to AlinearEnAncho.
            Dim negrita As Boolean = CBool(reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(54261)))

            ' Each header line maps a DBNull column to an empty string before alignment, so a
            ' missing value still yields an aligned line of anchoTicket width rather than being
            ' skipped.
            texto &= AlinearEnAncho(IIf(IsDBNull(reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(47635))), "", reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(47635))), anchoTicket, negrita, HorizontalAlignment.Left)
            texto &= AlinearEnAncho(IIf(IsDBNull(reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(10127))), "", reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(10127))), anchoTicket, negrita, HorizontalAlignment.Left)
            texto &= AlinearEnAncho(IIf(IsDBNull(reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(18121))), "", reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(18121))), anchoTicket, negrita, HorizontalAlignment.Left)
            texto &= AlinearEnAncho(IIf(IsDBNull(reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(18140))), "", reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(18140))), anchoTicket, negrita, HorizontalAlignment.Left)
            texto &= AlinearEnAncho(IIf(IsDBNull(reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13381))), "", reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13381))), anchoTicket, negrita, HorizontalAlignment.Left)
            texto &= AlinearEnAncho(IIf(IsDBNull(reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(18177))), "", reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(18177))), anchoTicket, negrita, HorizontalAlignment.Left)
            texto &= AlinearEnAncho(IIf(IsDBNull(reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13139))), "", reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13139))), anchoTicket, negrita, HorizontalAlignment.Left)
            texto &= AlinearEnAncho(IIf(IsDBNull(reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13156))), "", reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13156))), anchoTicket, negrita, HorizontalAlignment.Left)
            ' This fixed text is appended raw, without passing through AlinearEnAncho.
            texto &= A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49211)
            ' The date and time start as the current moment and are kept only when no document row
            ' is found below.
            Dim fechaHora As String = Format(Now, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(48701))
            ' Tickets at least 32 columns wide get the time appended after the date; a width of
            ' 24, for example, shows the date alone.
            If anchoTicket >= 32 Then fechaHora &= A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & Now.ToShortTimeString

            ' These defaults survive unless the document query returns a row, and the promotion
            ' ones are printed only when hayPromo becomes True.
            Dim importe As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(47688)
            Dim promoTexto As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(47715)
            Dim promoValor1 As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(47758)
            Dim promoValor2 As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(47779)
            Dim promoLinea As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(47798)
            Dim promoImporte As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(47873)
            Dim hayPromo As Boolean = False
            Dim prefijo As String
            ' For an idDocumento of zero or below, no document query runs, so the header keeps the
            ' current time, the default amount and no promotion lines.
            If idDocumento > 0 Then
                ' The query text interleaves the table name from tabla between fixed fragments,
                ' nine times, and ends with idDocumento appended directly as a number.
                Dim consulta As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(21121) & tabla & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(24683) & tabla & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(123525) _
                 & tabla & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(47926) & tabla & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(123566) & tabla & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(131482) _
                 & tabla & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(48515) & tabla & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(124537) & tabla & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(48641) _
                 & tabla & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(48684) & idDocumento

                Dim rLibrex As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(consulta)
                If rLibrex.Read Then
                    fechaHora = Format(IIf(IsDBNull(rLibrex(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(124630))), "", rLibrex(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(124630))), A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(48701))
                    If Not IsDBNull(rLibrex(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(22494))) And anchoTicket >= 32 Then fechaHora &=
                         A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & Format(rLibrex(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(22494)), A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(24171))
                    ' DBNull's ToString gives an empty string, so a null or empty tested column
                    ' leaves importe at a fixed default instead of the document's value.
                    importe = IIf(rLibrex(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(22477)).ToString.Length > 0, rLibrex(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(29009)), A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(48741))
                    ' Only a positive value in this column turns on the promotion block; each
                    ' promotion field then falls back to an empty string, or to a fixed text for
                    ' promoTexto, when null.
                    If rLibrex(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(10920)) > 0 Then
                        hayPromo = True
                        promoTexto = IIf(IsDBNull(rLibrex(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(37289))), A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(48893), rLibrex(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(37289)))
                        promoValor1 = IIf(IsDBNull(rLibrex(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(6784))), "", rLibrex(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(6784)))
                        promoValor2 = IIf(IsDBNull(rLibrex(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(124651))), "", rLibrex(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(124651)))
                        promoLinea = IIf(IsDBNull(rLibrex(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(10127))), "", rLibrex(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(10127)))
                        promoImporte = IIf(IsDBNull(rLibrex(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(101872))), "", rLibrex(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(101872)))
                    End If
                End If
                ' The document reader is closed inside the positive-id branch, since it exists
                ' only there.
                rLibrex.Close()
            End If

            ' The prefix starts from the first row and may be overwritten twice: by the table
            ' name, then by the relation type.
            prefijo = IIf(IsDBNull(reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(48910))), "", reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(48910)))
            Select Case LCase(tabla)
                Case A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(37925) : prefijo = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(48929)
                Case A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(11540)
                    prefijo = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(66216)
                Case A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(10682) : prefijo = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(66216)
            End Select
            ' The relation query runs whenever this returns True, even when idDocumento is zero or
            ' below.
            If c8bb8a2be804196ee7e54a31d9247f6af() Then
                Dim rRel As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(101950) & idDocumento)
                If rRel.Read Then
                    If Not IsDBNull(rRel(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(102049))) Then
                        ' Relation types 1 to 4 each select their own prefix; any other value
                        ' keeps the prefix chosen above.
                        Select Case rRel(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(102049))
                            Case 1 : prefijo = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(102058)
                            Case 2 : prefijo = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(102089)
                            Case 3 : prefijo = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(102118)
                            Case 4 : prefijo = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(102149)
                        End Select
                    End If
                    ' When the relation row has no number of its own, idDocumento is printed
                    ' instead.
                    Dim numero As String = IIf(IsDBNull(rRel(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(102168))), idDocumento, rRel(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(102168)))
                    ' With a relation row, the number and the date go on two separate lines. Every
                    ' other path combines them into one line through
                    ' EtiquetaYValor.
                    texto &= AlinearEnAncho(prefijo & numero, anchoTicket, False, HorizontalAlignment.Left)
                    texto &= AlinearEnAncho(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(102175) & fechaHora, anchoTicket, False, HorizontalAlignment.Left)
                Else
                    texto &= AlinearEnAncho(EtiquetaYValor(anchoTicket, prefijo & idDocumento, fechaHora), anchoTicket, False, HorizontalAlignment.Left)
                End If
                ' Closed after either outcome of Read, so the reader is released whether or not a
                ' row was found.
                rRel.Close()
            Else
                texto &= AlinearEnAncho(EtiquetaYValor(anchoTicket, prefijo & idDocumento, fechaHora), anchoTicket, False, HorizontalAlignment.Left)
            End If


            texto &= AlinearEnAncho(IIf(IsDBNull(reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(29009))), "", reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(29009))) & importe, anchoTicket, False, HorizontalAlignment.Left)
            If hayPromo Then
                texto &= AlinearEnAncho(IIf(IsDBNull(reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49052))), "", reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49052))) & promoTexto, anchoTicket, False, HorizontalAlignment.Left)
                ' Two label and value pairs share one line, joined by a fixed separator between
                ' them.
                texto &= AlinearEnAncho(IIf(IsDBNull(reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49067))), "", reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49067))) & promoValor1 & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49088) & IIf(IsDBNull(reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49095))), "", reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49095))) & promoValor2, anchoTicket, False, HorizontalAlignment.Left)
                Dim gLinea As String = IIf(IsDBNull(reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49126))), "", reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49126))) & promoLinea
                ' Only the promotion line goes through AjustarTextoEnLineas before
                ' the usual line call.
                gLinea = AjustarTexto(anchoTicket, gLinea)
                ' The wrapped text from AjustarTexto still passes through AlinearEnAncho like
                ' every other line.
                texto &= AlinearEnAncho(gLinea, anchoTicket, False, HorizontalAlignment.Left)
                ' The promotion amount line closes the block; it is written only under hayPromo,
                ' together with the three lines above it.
                texto &= AlinearEnAncho(IIf(IsDBNull(reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(132064))), "", reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(132064))) & promoImporte, anchoTicket, False, HorizontalAlignment.Left)
            End If

        End If
        ' Closed after the If block whether or not a row was read, so the empty-result path also
        ' releases the reader.
        reader.Close()
        Return texto
    End Function

End Class
