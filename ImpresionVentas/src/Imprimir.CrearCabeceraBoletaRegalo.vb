' Builds the header text blocks printed before the sale lines, in two variants:
' CrearCabeceraBoleta and CrearCabeceraTicketRegalo. Each runs a fixed sequence of database
' queries through _database, reads one column from the result, turns each value into a line with
' GenerarLinea (or TextoCentro), and keeps a line only when its trimmed length passes a configured
' threshold. Lines are concatenated in query order, so reordering the blocks reorders the printed
' header. Both variants finish with fixed strings and CrearGuiones at the same width. The Object
' values from bd.Item are passed straight to GenerarLinea and TextoCentro, which depends on the
' implicit conversions allowed by Option Strict Off.
Option Strict Off
Imports System.Text

Partial Public Class Imprimir

    ''' <summary>
    ''' Runs ten query blocks in two groups of five, with an extra string between the groups. It
    ''' then adds a column-heading line padded to numCaracteres and a closing CrearGuiones line.
    ''' numVenta and numdecimales are passed unchanged to every GenerarLinea call.
    ''' </summary>
    Private Function CrearCabeceraBoleta(ByVal numCaracteres As Integer, ByVal numVenta As Long, numdecimales As Integer) As String
        Dim cabecera As String
        Dim auxStr As String
        Dim bd As System.Data.DataTableReader
        Dim linea As String

        ' Starts empty, so a block whose query returns no row or fails its checks adds nothing at
        ' all.
        cabecera = ""

        ' Only the first row is used, because the code calls If bd.Read rather than looping. Any
        ' further rows from this query are ignored.
        bd = _database.ConsultaBD_DataTableReader(Lookups.StringTable.GetString(53374))
        If bd.Read Then
            ' The null test is mapped to 1 when the column is DBNull and 0 otherwise, then
            ' compared with a configured constant. That constant decides whether the block fires
            ' on a null or a non-null value; with 0, only a non-null value reaches GenerarLinea.
            If If(IsDBNull(bd.Item(Lookups.StringTable.GetString(25442))), 1, 0) = Lookups.NumericConstants.GetInt32(31084) Then
                ' Each of the four flag constants becomes a Boolean through <> 0, so 0 gives False
                ' and any other value gives True.
                linea = GenerarLinea(bd.Item(Lookups.StringTable.GetString(25442)), numVenta, numdecimales, Lookups.NumericConstants.GetInt32(31088) <> 0, Lookups.NumericConstants.GetInt32(31092) <> 0, Lookups.NumericConstants.GetInt32(31096) <> 0, Lookups.NumericConstants.GetInt32(31100) <> 0)
                ' With a threshold of 0, a line that is empty or only whitespace trims to length 0
                ' and is dropped, so it leaves no blank line behind.
                If linea.Trim.Length > Lookups.NumericConstants.GetInt32(31104) Then
                    cabecera &= linea & Lookups.StringTable.GetString(27338)
                End If
            End If
        End If

        ' This and the following blocks repeat the same pattern with their own query and
        ' constants, so the null rule, flags and threshold can differ for each header line.
        bd = _database.ConsultaBD_DataTableReader(Lookups.StringTable.GetString(53469))
        If bd.Read Then
            If If(IsDBNull(bd.Item(Lookups.StringTable.GetString(25442))), 1, 0) = Lookups.NumericConstants.GetInt32(31108) Then
                linea = GenerarLinea(bd.Item(Lookups.StringTable.GetString(25442)), numVenta, numdecimales, Lookups.NumericConstants.GetInt32(31112) <> 0, Lookups.NumericConstants.GetInt32(31116) <> 0, Lookups.NumericConstants.GetInt32(31120) <> 0, Lookups.NumericConstants.GetInt32(31124) <> 0)
                If linea.Trim.Length > Lookups.NumericConstants.GetInt32(31128) Then
                    cabecera &= linea & Lookups.StringTable.GetString(27338)
                End If
            End If
        End If

        bd = _database.ConsultaBD_DataTableReader(Lookups.StringTable.GetString(53564))
        If bd.Read Then
            If If(IsDBNull(bd.Item(Lookups.StringTable.GetString(25442))), 1, 0) = Lookups.NumericConstants.GetInt32(31132) Then
                linea = GenerarLinea(bd.Item(Lookups.StringTable.GetString(25442)), numVenta, numdecimales, Lookups.NumericConstants.GetInt32(31136) <> 0, Lookups.NumericConstants.GetInt32(31140) <> 0, Lookups.NumericConstants.GetInt32(31144) <> 0, Lookups.NumericConstants.GetInt32(31148) <> 0)
                If linea.Trim.Length > Lookups.NumericConstants.GetInt32(31152) Then
                    cabecera &= linea & Lookups.StringTable.GetString(27338)
                End If
            End If
        End If

        bd = _database.ConsultaBD_DataTableReader(Lookups.StringTable.GetString(53659))
        If bd.Read Then
            If If(IsDBNull(bd.Item(Lookups.StringTable.GetString(25442))), 1, 0) = Lookups.NumericConstants.GetInt32(31156) Then
                linea = GenerarLinea(bd.Item(Lookups.StringTable.GetString(25442)), numVenta, numdecimales, Lookups.NumericConstants.GetInt32(31160) <> 0, Lookups.NumericConstants.GetInt32(31164) <> 0, Lookups.NumericConstants.GetInt32(31168) <> 0, Lookups.NumericConstants.GetInt32(31172) <> 0)
                If linea.Trim.Length > Lookups.NumericConstants.GetInt32(31176) Then
                    cabecera &= linea & Lookups.StringTable.GetString(27338)
                End If
            End If
        End If

        bd = _database.ConsultaBD_DataTableReader(Lookups.StringTable.GetString(53754))
        If bd.Read Then
            If If(IsDBNull(bd.Item(Lookups.StringTable.GetString(25442))), 1, 0) = Lookups.NumericConstants.GetInt32(31180) Then
                linea = GenerarLinea(bd.Item(Lookups.StringTable.GetString(25442)), numVenta, numdecimales, Lookups.NumericConstants.GetInt32(31184) <> 0, Lookups.NumericConstants.GetInt32(31188) <> 0, Lookups.NumericConstants.GetInt32(31192) <> 0, Lookups.NumericConstants.GetInt32(31196) <> 0)
                If linea.Trim.Length > Lookups.NumericConstants.GetInt32(31200) Then
                    cabecera &= linea & Lookups.StringTable.GetString(27338)
                End If
            End If
        End If

        ' Appended unconditionally, so the two groups are always separated, even when every block
        ' in them is skipped.
        cabecera &= Lookups.StringTable.GetString(27338)

        ' Queries 53849, 54001 and 54096 are also used by CrearCabeceraTicketRegalo, so changing
        ' them affects both headers.
        bd = _database.ConsultaBD_DataTableReader(Lookups.StringTable.GetString(53849))
        If bd.Read Then
            If If(IsDBNull(bd.Item(Lookups.StringTable.GetString(25442))), 1, 0) = Lookups.NumericConstants.GetInt32(31204) Then
                linea = GenerarLinea(bd.Item(Lookups.StringTable.GetString(25442)), numVenta, numdecimales, Lookups.NumericConstants.GetInt32(31208) <> 0, Lookups.NumericConstants.GetInt32(31212) <> 0, Lookups.NumericConstants.GetInt32(31216) <> 0, Lookups.NumericConstants.GetInt32(31220) <> 0)
                If linea.Trim.Length > Lookups.NumericConstants.GetInt32(31224) Then
                    cabecera &= linea & Lookups.StringTable.GetString(27338)
                End If
            End If
        End If

        bd = _database.ConsultaBD_DataTableReader(Lookups.StringTable.GetString(54001))
        If bd.Read Then
            If If(IsDBNull(bd.Item(Lookups.StringTable.GetString(25442))), 1, 0) = Lookups.NumericConstants.GetInt32(31228) Then
                linea = GenerarLinea(bd.Item(Lookups.StringTable.GetString(25442)), numVenta, numdecimales, Lookups.NumericConstants.GetInt32(31232) <> 0, Lookups.NumericConstants.GetInt32(31236) <> 0, Lookups.NumericConstants.GetInt32(31240) <> 0, Lookups.NumericConstants.GetInt32(31244) <> 0)
                If linea.Trim.Length > Lookups.NumericConstants.GetInt32(31248) Then
                    cabecera &= linea & Lookups.StringTable.GetString(27338)
                End If
            End If
        End If

        bd = _database.ConsultaBD_DataTableReader(Lookups.StringTable.GetString(54096))
        If bd.Read Then
            If If(IsDBNull(bd.Item(Lookups.StringTable.GetString(25442))), 1, 0) = Lookups.NumericConstants.GetInt32(31252) Then
                linea = GenerarLinea(bd.Item(Lookups.StringTable.GetString(25442)), numVenta, numdecimales, Lookups.NumericConstants.GetInt32(31256) <> 0, Lookups.NumericConstants.GetInt32(31260) <> 0, Lookups.NumericConstants.GetInt32(31264) <> 0, Lookups.NumericConstants.GetInt32(31268) <> 0)
                If linea.Trim.Length > Lookups.NumericConstants.GetInt32(31272) Then
                    cabecera &= linea & Lookups.StringTable.GetString(27338)
                End If
            End If
        End If

        bd = _database.ConsultaBD_DataTableReader(Lookups.StringTable.GetString(54191))
        If bd.Read Then
            If If(IsDBNull(bd.Item(Lookups.StringTable.GetString(25442))), 1, 0) = Lookups.NumericConstants.GetInt32(31276) Then
                linea = GenerarLinea(bd.Item(Lookups.StringTable.GetString(25442)), numVenta, numdecimales, Lookups.NumericConstants.GetInt32(31280) <> 0, Lookups.NumericConstants.GetInt32(31284) <> 0, Lookups.NumericConstants.GetInt32(31288) <> 0, Lookups.NumericConstants.GetInt32(31292) <> 0)
                If linea.Trim.Length > Lookups.NumericConstants.GetInt32(31296) Then
                    cabecera &= linea & Lookups.StringTable.GetString(27338)
                End If
            End If
        End If

        bd = _database.ConsultaBD_DataTableReader(Lookups.StringTable.GetString(54286))
        If bd.Read Then
            If If(IsDBNull(bd.Item(Lookups.StringTable.GetString(25442))), 1, 0) = Lookups.NumericConstants.GetInt32(31300) Then
                linea = GenerarLinea(bd.Item(Lookups.StringTable.GetString(25442)), numVenta, numdecimales, Lookups.NumericConstants.GetInt32(31304) <> 0, Lookups.NumericConstants.GetInt32(31308) <> 0, Lookups.NumericConstants.GetInt32(31312) <> 0, Lookups.NumericConstants.GetInt32(31316) <> 0)
                If linea.Trim.Length > Lookups.NumericConstants.GetInt32(31320) Then
                    cabecera &= linea & Lookups.StringTable.GetString(27338)
                End If
            End If
        End If

        ' Marks the end of the data lines. The heading line is built after it.
        cabecera &= Lookups.StringTable.GetString(46628)
        auxStr = Lookups.StringTable.GetString(11620)
        ' PrecioUnit chooses which trailing label goes at the right edge. Padding is appended
        ' until there is just room left for the chosen label.
        If PrecioUnit Then
            ' Example with one-character padding: if numCaracteres is 40, the label has 8
            ' characters and the start text has 6, padding is added until auxStr reaches 32.
            ' Adding the label then makes exactly 40. If the start text is already 32 or longer,
            ' no padding is added and the line exceeds the width.
            While auxStr.Length < numCaracteres - Lookups.StringTable.GetString(54381).Length
                auxStr &= Lookups.StringTable.GetString(4697)
            End While
            auxStr &= Lookups.StringTable.GetString(54381)
        Else
            While auxStr.Length < numCaracteres - Lookups.StringTable.GetString(54418).Length
                auxStr &= Lookups.StringTable.GetString(4697)
            End While
            auxStr &= Lookups.StringTable.GetString(54418)
        End If

        ' The heading is followed by CrearGuiones for the same width, so both use numCaracteres.
        cabecera &= auxStr & Lookups.StringTable.GetString(27338)
        cabecera &= CrearGuiones(numCaracteres) & Lookups.StringTable.GetString(27338)

        Return cabecera
    End Function

    ''' <summary>
    ''' Unlike the receipt header, this variant starts with a centered title and centers every row
    ''' of one query. The fourth GenerarLinea flag in each block comes from the temporal argument
    ''' instead of a constant.
    ''' </summary>
    Private Function CrearCabeceraTicketRegalo(ByVal numCaracteres As Integer, ByVal numVenta As Long, numdecimales As Integer, temporal As Boolean) As String
        Dim cabecera As String
        Dim bd As System.Data.DataTableReader
        Dim linea As String

        ' TextoCentro places the title within numCaracteres, and the title is always the first
        ' line.
        cabecera = TextoCentro(Lookups.StringTable.GetString(54470), numCaracteres) & Lookups.StringTable.GetString(27338)

        ' Uses While bd.Read, so every row of this query becomes a centered line, in the order the
        ' query returns them.
        bd = _database.ConsultaBD_DataTableReader(Lookups.StringTable.GetString(54517))
        While bd.Read
            ' The column value is not checked for DBNull here, unlike the GenerarLinea blocks
            ' below.
            linea = TextoCentro(bd.Item(Lookups.StringTable.GetString(25442)), numCaracteres)
            ' Rows whose centered text trims to no more than the threshold are skipped, which
            ' keeps blank rows out of the header.
            If Trim(linea).Length > Lookups.NumericConstants.GetInt32(31324) Then
                cabecera &= linea & Lookups.StringTable.GetString(27338)
            End If
        End While

        ' Always appended after the centered rows, whether or not any row was kept.
        cabecera &= Lookups.StringTable.GetString(27338)

        bd = _database.ConsultaBD_DataTableReader(Lookups.StringTable.GetString(53849))
        If bd.Read Then
            If If(IsDBNull(bd.Item(Lookups.StringTable.GetString(25442))), 1, 0) = Lookups.NumericConstants.GetInt32(31328) Then
                ' The last argument is temporal, so the caller controls that flag for every block
                ' in this method.
                linea = GenerarLinea(bd.Item(Lookups.StringTable.GetString(25442)), numVenta, numdecimales, Lookups.NumericConstants.GetInt32(31332) <> 0, Lookups.NumericConstants.GetInt32(31336) <> 0, Lookups.NumericConstants.GetInt32(31340) <> 0, temporal)
                If linea.Trim.Length > Lookups.NumericConstants.GetInt32(31344) Then
                    cabecera &= linea & Lookups.StringTable.GetString(27338)
                End If
            End If
        End If

        bd = _database.ConsultaBD_DataTableReader(Lookups.StringTable.GetString(54001))
        If bd.Read Then
            If If(IsDBNull(bd.Item(Lookups.StringTable.GetString(25442))), 1, 0) = Lookups.NumericConstants.GetInt32(31348) Then
                linea = GenerarLinea(bd.Item(Lookups.StringTable.GetString(25442)), numVenta, numdecimales, Lookups.NumericConstants.GetInt32(31352) <> 0, Lookups.NumericConstants.GetInt32(31356) <> 0, Lookups.NumericConstants.GetInt32(31360) <> 0, temporal)
                If linea.Trim.Length > Lookups.NumericConstants.GetInt32(31364) Then
                    cabecera &= linea & Lookups.StringTable.GetString(27338)
                End If
            End If
        End If

        bd = _database.ConsultaBD_DataTableReader(Lookups.StringTable.GetString(54096))
        If bd.Read Then
            If If(IsDBNull(bd.Item(Lookups.StringTable.GetString(25442))), 1, 0) = Lookups.NumericConstants.GetInt32(31368) Then
                linea = GenerarLinea(bd.Item(Lookups.StringTable.GetString(25442)), numVenta, numdecimales, Lookups.NumericConstants.GetInt32(31372) <> 0, Lookups.NumericConstants.GetInt32(31376) <> 0, Lookups.NumericConstants.GetInt32(31380) <> 0, temporal)
                If linea.Trim.Length > Lookups.NumericConstants.GetInt32(31384) Then
                    cabecera &= linea & Lookups.StringTable.GetString(27338)
                End If
            End If
        End If

        ' This query is used only by this method and adds a fourth line after the three blocks
        ' shared with the receipt header.
        bd = _database.ConsultaBD_DataTableReader(Lookups.StringTable.GetString(54657))
        If bd.Read Then
            If If(IsDBNull(bd.Item(Lookups.StringTable.GetString(25442))), 1, 0) = Lookups.NumericConstants.GetInt32(31388) Then
                linea = GenerarLinea(bd.Item(Lookups.StringTable.GetString(25442)), numVenta, numdecimales, Lookups.NumericConstants.GetInt32(31392) <> 0, Lookups.NumericConstants.GetInt32(31396) <> 0, Lookups.NumericConstants.GetInt32(31400) <> 0, temporal)
                If linea.Trim.Length > Lookups.NumericConstants.GetInt32(31404) Then
                    cabecera &= linea & Lookups.StringTable.GetString(27338)
                End If
            End If
        End If

        ' The same closing string used by CrearCabeceraBoleta, followed by a fixed heading (54754)
        ' instead of the padded one, and then CrearGuiones at the same width.
        cabecera &= Lookups.StringTable.GetString(46628)
        cabecera &= Lookups.StringTable.GetString(54754)
        cabecera &= CrearGuiones(numCaracteres) & Lookups.StringTable.GetString(27338)

        Return cabecera
    End Function

End Class
