' Builds plain-text delivery-note receipts as strings padded to a character width `ancho`, with
' lines joined by vbCrLf. The client note reads one row of billing totals, then two line listings,
' and appends them in order: the amounts, a TOTAL row, category lines, per-line amounts, a
' date/time stamp, optional observations and footer blank lines. The store note reads one
' CRP_PROFORMA row and prints its header fields and its observation, cut into chunks of the given
' width. Both query through the shared `conexion` field and end with the number of blank lines
' that FooterHelper returns.
Partial Public Class ImprimirVF_T

#Region "Plantilla Albaranes cliente"
    Private Function PlantillaAlbaranCliente(ancho As Integer, idAlbaran As Integer, decimales As Integer) As String
        Dim b As String = ""
        Dim resultReader As DataTableReader
        Dim OlineTotalREC As Double = 0

        b &= LineaSeparadora(ancho) & vbCrLf

        ' The derived table counts billable lines and sums their GROSS per parent and
        ' SCHED_DEM_POS. Because it is a left join, a total with no lines still returns a row,
        ' with `cuantos` 0 and `lineamp` NULL.
        Dim consulta As String = "select a.BILLABLETOTALGROSS as totalrec,"
        consulta &= "isnull(b.reccount,0)cuantos, "
        consulta &= "b.GROSS as lineamp, "
        consulta &= "a.BILLABLEREDUCTIONAMOUNTPERCENTAGE as Porcterffin "
        consulta &= "from PCS_SDP_BILLABLE_TOTAL a "
        consulta &= "left join (select count(*) as reccount, sum(GROSS) gross, parent, SCHED_DEM_POS from  PCS_SDP_BILLABLE_LINE group by parent,SCHED_DEM_POS) as b  "
        consulta &= "on b.PARENT=a.BID and a.SCHED_DEM_POS = b.SCHED_DEM_POS where a.BID = " & idAlbaran

        resultReader = conexion.ConsultaBD_DataTableReader(consulta)
        ' Only the first row is used. If no total matches `idAlbaran`, every section up to the
        ' date stamp is skipped, but the stamp, observations and footer are still added.
        If resultReader.Read Then
            OlineTotalREC = resultReader("totalrec")

            If Not IsDBNull(resultReader("lineamp")) Then
                If resultReader("lineamp") > 0 Then
                    ' Right-aligns the amount to the full width. For example, with ancho 40 and
                    ' "12.50" (5 chars), 35 spaces are prepended.
                    Dim sCampo As String = FormatNumber(resultReader("lineamp"), decimales)
                    Dim sEspacios As String = ""
                    While sEspacios.Length < ancho - sCampo.Length
                        sEspacios &= " "
                    End While
                    b &= sEspacios & sCampo & vbCrLf
                End If
            End If

            If Not IsDBNull(resultReader("Porcterffin")) Then
                If resultReader("Porcterffin") > 0 Then
                    Dim sCampo As String = FormatNumber(resultReader("Porcterffin"), decimales)
                    ' The label is 25 spaces plus "IMP : " (31 chars). It is padded further only
                    ' while the amount still fits, so a long amount makes the line wider than
                    ' `ancho`.
                    Dim sEspacios As String = "                         IMP : "
                    While sEspacios.Length < ancho - sCampo.Length
                        sEspacios &= " "
                    End While
                    b &= sEspacios & sCampo & vbCrLf
                End If
            End If

            Dim sImporte As String = FormatNumber(resultReader("totalrec"), decimales)
            ' `ancho / 2` is floating-point division. With ancho 40, the amount is left-padded to
            ' 15 chars, prefixed with "TOTAL" to 20, then padded to 40, so TOTAL starts at column
            ' 21 and the amount ends at the right edge. With ancho 41 the first pad goes to 16
            ' chars.
            While sImporte.Length < (ancho / 2) - "TOTAL".Length
                sImporte = " " & sImporte
            End While
            sImporte = "TOTAL" & sImporte
            While sImporte.Length < ancho
                sImporte = " " & sImporte
            End While
            b &= sImporte & vbCrLf


            b &= LineaSeparadora(ancho) & vbCrLf


            'CATEGORY 
            Dim sCat As String = FormateaTextoFraVenta("Pedido : " & ConsultaFamiliaAlbaran(), "Qty", "Importe", ancho)

            'LÍNEAS COMPONENTE 
            consulta = "select (CASE WHEN len(a.DESCRIPTION2) >0 THEN a.DESCRIPTION2 ELSE (case when len(a.DESCRIPTION ) >0 then a.DESCRIPTION else  e.USER_PRODUCT_NAME end )END) as ProDesc, sum(a.UNIT_OF_MEASURE) as Qty, "
            ' Each row takes its description from DESCRIPTION2, then DESCRIPTION, then the point
            ' of service's product name. Quantities are summed per group. `gro` and `total` use
            ' the header's GROSS from PCS_SDP_BILLABLE_TOTAL, not the line's own value.
            consulta &= "c.GROSS as gro, "
            consulta &= "c.GROSS*sum(a.UNIT_OF_MEASURE) as total "
            consulta &= "from PCS_SDP_BILLABLE_LINE a "
            consulta &= "left join SDP_LINE_TEMPLATE b on a.LINE_TEMPLATE = b.BID "
            consulta &= "INNER JOIN SCHED_DEM_POS d on a.SCHED_DEM_POS = d.BID "
            consulta &= "LEFT JOIN POINT_OF_SERVICE e ON d.POINT_OF_SERVICE = e.BID "
            consulta &= "left join PCS_SDP_BILLABLE_TOTAL c on c.BID= a.parent where c.BID= " & idAlbaran & " group by a.DESCRIPTION,b.BID,c.GROSS,a.DESCRIPTION2,e.USER_PRODUCT_NAME"
            Dim ImporteLinea As Double
            resultReader = conexion.ConsultaBD_DataTableReader(consulta)
            While resultReader.Read
                ' Rounds the total to `decimales` through a string round trip. The value is then
                ' formatted again for printing.
                ImporteLinea = FormatNumber(resultReader("total"), decimales)
                sCat &= FormateaTextoFraVenta(resultReader("ProDesc") & ":", FormatNumber(resultReader("Qty"), 0), FormatNumber(ImporteLinea, decimales), ancho)
            End While
            resultReader.Close()

            b &= sCat

            Dim sProd2 As String = ""
            ' This query has no GROUP BY, so it yields one row per billable line with its own
            ' quantity. `gro` is still the header GROSS.
            consulta = "select (CASE WHEN len(a.DESCRIPTION2) >0 THEN a.DESCRIPTION2 ELSE (case when len(a.DESCRIPTION ) >0 then a.DESCRIPTION else  e.USER_PRODUCT_NAME end )END) as ProDesc, a.UNIT_OF_MEASURE as Qty, "
            consulta &= "c.GROSS as gro, "
            consulta &= "c.GROSS*a.UNIT_OF_MEASURE as total "
            consulta &= "from PCS_SDP_BILLABLE_LINE a "
            consulta &= "left join SDP_LINE_TEMPLATE b on a.LINE_TEMPLATE = b.BID "
            consulta &= "INNER JOIN SCHED_DEM_POS d on a.SCHED_DEM_POS = d.BID "
            consulta &= "LEFT JOIN POINT_OF_SERVICE e ON d.POINT_OF_SERVICE = e.BID "
            consulta &= "left join PCS_SDP_BILLABLE_TOTAL c on c.BID= a.parent where c.BID= " & idAlbaran & " "
            resultReader = conexion.ConsultaBD_DataTableReader(consulta)
            While resultReader.Read
                If Not IsDBNull(resultReader("gro")) Then
                    ' Rows whose `gro` text is empty or exactly "0.00" are skipped. Each kept
                    ' entry starts with a line break, so the block begins on a new line after the
                    ' category section.
                    If resultReader("gro").ToString.Length > 0 And resultReader("gro") <> "0.00" Then
                        sProd2 &= vbCrLf & FormateaTextoFraVenta(resultReader("ProDesc") & ":", "", FormatNumber(resultReader("gro"), decimales), ancho)
                    End If
                End If
            End While

            resultReader.Close()

            b &= sProd2

            b &= LineaSeparadora(ancho) & vbCrLf
        End If

        resultReader.Close()


        b = b & vbCrLf

        b = b & vbCrLf

        b &= LineaSeparadora(ancho) & vbCrLf

        ' The date uses the current culture's short format, so its length, and therefore the
        ' padding of the time, varies by locale.
        Dim FF As String = DateTime.Now.ToShortDateString
        Dim HH As String = Format(DateTime.Now, "HH:mm")

        ' The time is right-aligned in the space left after the date. "HH" is a 24-hour clock.
        While HH.Length < (ancho - FF.Length)
            HH = " " & HH
        End While

        b &= FF & HH & vbCrLf

        ' When observations exist, three blank lines separate them from the stamp. The labelled
        ' text goes through FormateaTextoCorrecto with the width before it is appended.
        Dim Observaciones As String = Principal.ObtenerobservacionesAlbaran(conexion, idAlbaran)
        If Observaciones.Length > 0 Then
            b &= vbCrLf
            b &= vbCrLf
            b &= vbCrLf
            Dim sCod As String = "Observaciones: " & Observaciones
            sCod = FormateaTextoCorrecto(ancho, sCod)
            b &= sCod
        End If

        ' A count of zero or less adds no lines, because the For loop does not run.
        Dim lineasblanco As Integer = FooterHelper()
        For i As Integer = 1 To lineasblanco
            b &= vbCrLf
        Next
        Return b
    End Function

#End Region

#Region "Plantilla Albaranes tienda"
    ''' <summary>
    ''' Unlike the client note, this takes no decimal count, because it prints no amounts.
    ''' </summary>
    Private Function PlantillaAlbaranTienda(ancho As Integer, idProforma As Long) As String
        Dim b As String = ""
        Dim resultReader As DataTableReader
        Dim consulta As String = "select * from CRP_PROFORMA where BLONGID = " & idProforma
        resultReader = conexion.ConsultaBD_DataTableReader(consulta)
        ' Only the first matching proforma is printed. If there is none, the result is just the
        ' footer blank lines plus two more.
        If resultReader.Read Then
            Dim sCadena As String = "TIENDA " & resultReader("BPOSID") & " " & resultReader("BINVOICENO")
            b &= ImprimeEnElTicket(sCadena, ancho) & vbCrLf
            sCadena = "ALBARAN PROFORMA " & FormatDateTime(Date.Today, DateFormat.ShortDate)
            b &= ImprimeEnElTicket(sCadena, ancho) & vbCrLf
            sCadena = "DEVICE CONFIRMATION DATE " & FormatDateTime(resultReader("BCREATIONDATE"), DateFormat.ShortDate)
            b &= ImprimeEnElTicket(sCadena, ancho) & vbCrLf
            b &= vbCrLf
            sCadena = "ID # WEBORDER"
            b &= ImprimeEnElTicket(sCadena, ancho) & vbCrLf
            b &= LineaSeparadora(ancho) & vbCrLf
            sCadena = resultReader("BIDPOS") & " #" & resultReader("BIDINTERNO")
            b &= ImprimeEnElTicket(sCadena, ancho) & vbCrLf
            sCadena = "MACHINE SERIAL NUMBER:"
            b &= ImprimeEnElTicket(sCadena, ancho) & vbCrLf
            b &= LineaSeparadora(ancho) & vbCrLf
            sCadena = resultReader("BEQUIPOSERIE") & " / # " & resultReader("BSERIE") & " - " & resultReader("BARTICULO")
            b &= ImprimeEnElTicket(sCadena, ancho) & vbCrLf
            sCadena = "DEVICE CONFIRMATION"
            b &= ImprimeEnElTicket(sCadena, ancho) & vbCrLf
            b &= LineaSeparadora(ancho) & vbCrLf
            If Not IsDBNull(resultReader("BOBSERVATION")) Then
                If resultReader("BOBSERVATION").ToString.Length > 0 Then
                    ' Observations longer than the width are cut into fixed `ancho`-character
                    ' pieces with no regard for words. For example, 95 chars at ancho 40 gives Mid
                    ' starts 1, 41 and 81, so pieces of 40, 40 and 15.
                    If resultReader("BOBSERVATION").ToString.Length > ancho Then
                        Dim i As Integer = 1
                        While i <= resultReader("BOBSERVATION").ToString.Length
                            b &= Mid(resultReader("BOBSERVATION"), i, ancho) & vbCrLf
                            i = i + ancho
                        End While
                    Else
                        b &= resultReader("BOBSERVATION") & vbCrLf
                    End If
                End If
            End If
        End If
        resultReader.Close()
        Dim lineasblanco As Integer = FooterHelper()
        For i As Integer = 1 To lineasblanco
            b &= vbCrLf
        Next
        ' Two extra blank lines follow the footer here, whereas in the client note the footer is
        ' last.
        b &= vbCrLf
        b &= vbCrLf

        Return b
    End Function
#End Region

End Class
