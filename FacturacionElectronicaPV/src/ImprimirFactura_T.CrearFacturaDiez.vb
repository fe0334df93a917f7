' Gathers the data for one printed ticket, identified by numero, stores it through an OleDb
' adapter and then sends a report to the printer. CrearFactura10 reads a comment text, then the
' header row, then, when the header allows it, a payment row from conexionBD. It then adds one
' DataTable row per detail record, repeating those header values in every row. When
' GENERAR_CODIGO_QR is set, it reads two code values, records the first in the local database and
' renders the second as a PNG QR image whose path is also recorded. It ends by writing translated
' labels through baseLocal.GrabacionBD and picking the printer report by the same flag.
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Text
Imports System.Drawing.Printing
Imports System.Drawing
Imports ThoughtWorks.QRCode.Codec
Partial Public Class ImprimirFactura_T

    ''' <summary>
    ''' numero is appended directly to several SQL texts. If the header query finds no row, FECHA
    ''' keeps its default value, TOTAL stays 0 and every text field stays empty, yet detail rows are
    ''' still written with those values.
    ''' </summary>
    Public Sub CrearFactura10(numero As Long)

        ' sello is read once and copied unchanged into every detail row.
        Dim sello As String = Principal.ObtenerComprobanteFiscal(conexionBD)
        Dim sql As String = ""

        baseLocal.GrabacionBD(Cadenas.Texto(94461))
        Dim rst As DataTableReader
        Dim DT As New DataTable
        ' Fill loads the table's current rows, which gives DT its schema. The builder's insert
        ' command then lets Update write only the rows added later in this method.
        ' GetInsertCommand(True) names parameters after the columns.
        Dim ADAP As New OleDbDataAdapter(Cadenas.Texto(68934), CADENA_CONEXION)
        Dim CMD As New OleDbCommandBuilder(ADAP)
        ADAP.InsertCommand = CMD.GetInsertCommand(True)
        ADAP.Fill(DT)

        Dim FECHA As Date
        Dim TOTAL As Double
        Dim OBSERVACIONES As String = ""
        ' The default comment is kept unless the loop below reads a non-null value.
        Dim COMENTARIOS As String = Cadenas.Texto(12931)

        sql = Cadenas.Texto(92473)
        rst = conexionBD.ConsultaBD_DataTableReader(sql)

        Dim FORMA, MONEDA, IVA, SUBTOTAL, SUBTOTAL_PROMOCION, PROVEEDOR, REFERENCIA, RFC_RECEPTR, TIPO_CAMBIO, DIVISA_TRASLADA, COTIZACION, IMPORTE_COMBO As String

        ' Each row read overwrites COMENTARIOS, so the last non-null value in the result wins.
        While rst.Read()
            Dim ROW_TEXTOS As DataRow
            ROW_TEXTOS = DT.NewRow

            If (Not IsDBNull(rst(Cadenas.Texto(92556)))) Then
                COMENTARIOS = rst(Cadenas.Texto(92556))
            End If

        End While

        ' Resetting every field to empty means rows get empty text whenever the payment lookup
        ' below is skipped or finds nothing.
        FORMA = ""
        MONEDA = ""
        IVA = ""
        SUBTOTAL = ""
        SUBTOTAL_PROMOCION = ""
        PROVEEDOR = ""
        REFERENCIA = ""
        RFC_RECEPTR = ""
        TIPO_CAMBIO = ""
        DIVISA_TRASLADA = ""
        COTIZACION = ""
        IMPORTE_COMBO = ""

        sql = Cadenas.Texto(121686) & numero
        rst = conexionBD.ConsultaBD_DataTableReader(sql)
        If rst.Read Then
            FECHA = rst(Cadenas.Texto(70488))
            ' A null total becomes 0 rather than failing the Double assignment.
            If IsDBNull(rst(Cadenas.Texto(14081))) Then
                TOTAL = 0
            Else
                TOTAL = rst(Cadenas.Texto(14081))
            End If

            If Not IsDBNull(rst(Cadenas.Texto(58654))) Then
                OBSERVACIONES = rst(Cadenas.Texto(58654))
                ' Two substitutions are applied in order, so text produced by the first can still
                ' be matched by the second.
                OBSERVACIONES = Replace(OBSERVACIONES, Cadenas.Texto(96130), Cadenas.Texto(14571))
                OBSERVACIONES = Replace(OBSERVACIONES, Cadenas.Texto(35063), Cadenas.Texto(886))
            End If

            ' rst is reassigned inside this branch, so every header column must be read before the
            ' next query replaces the reader.
            If rst(Cadenas.Texto(49052)) > 0 Then

                sql = Cadenas.Texto(118211) & rst(Cadenas.Texto(10920))

                rst = conexionBD.ConsultaBD_DataTableReader(sql)
                If rst.Read Then
                    ' FORMA joins two columns with a separator and, unlike the fields below, has
                    ' no null check.
                    FORMA = rst(Cadenas.Texto(12995)) & Cadenas.Texto(12931) & rst(Cadenas.Texto(16134))
                    MONEDA = IIf(IsDBNull(rst(Cadenas.Texto(16177))), "", rst(Cadenas.Texto(16177)))
                    IVA = IIf(IsDBNull(rst(Cadenas.Texto(16127))), "", rst(Cadenas.Texto(16127)))
                    SUBTOTAL = IIf(IsDBNull(rst(Cadenas.Texto(18121))), "", rst(Cadenas.Texto(18121)))
                    SUBTOTAL_PROMOCION = IIf(IsDBNull(rst(Cadenas.Texto(18140))), "", rst(Cadenas.Texto(18140)))
                    PROVEEDOR = IIf(IsDBNull(rst(Cadenas.Texto(16172))), "", rst(Cadenas.Texto(16172)))
                    REFERENCIA = IIf(IsDBNull(rst(Cadenas.Texto(16153))), "", rst(Cadenas.Texto(16153)))
                    RFC_RECEPTR = IIf(IsDBNull(rst(Cadenas.Texto(96963))), "", rst(Cadenas.Texto(96963)))
                    IMPORTE_COMBO = IIf(IsDBNull(rst(Cadenas.Texto(96944))), "", rst(Cadenas.Texto(96944)))
                    DIVISA_TRASLADA = IIf(IsDBNull(rst(Cadenas.Texto(118953))), "", rst(Cadenas.Texto(118953)))
                    COTIZACION = IIf(IsDBNull(rst(Cadenas.Texto(95413))), "", rst(Cadenas.Texto(95413)))
                    TIPO_CAMBIO = IIf(IsDBNull(rst(Cadenas.Texto(95426))), "", rst(Cadenas.Texto(95426)))


                    ' An empty reference falls back to IMPORTE_COMBO.
                    If REFERENCIA.Length = 0 Then
                        REFERENCIA = IMPORTE_COMBO
                    End If

                    ' Extras are appended in a fixed order, each preceded by the same separator.
                    ' For example, MONEDA "A" with DIVISA_TRASLADA "B" and TIPO_CAMBIO "C" yields
                    ' A, sep, B, sep, C.
                    If DIVISA_TRASLADA.Length > 0 Then MONEDA = MONEDA & Cadenas.Texto(26709) & DIVISA_TRASLADA
                    If COTIZACION.Length > 0 Then MONEDA = MONEDA & Cadenas.Texto(26709) & COTIZACION
                    If TIPO_CAMBIO.Length > 0 Then MONEDA = MONEDA & Cadenas.Texto(26709) & TIPO_CAMBIO

                End If

            End If
        End If

        sql = Cadenas.Texto(121337) & numero
        rst = conexionBD.ConsultaBD_DataTableReader(sql)
        ' Each detail record becomes one row. Header and company values are duplicated into every
        ' row so the report can read them from any line.
        While rst.Read
            Dim ROW_DETALLES As DataRow

            ROW_DETALLES = DT.NewRow
            ROW_DETALLES(Cadenas.Texto(15034)) = CODIGO_QR
            ' With an amount in words, it is placed before LEYENDA after a separator; otherwise
            ' only LEYENDA is stored. The next column uses a fixed text in the empty case.
            ROW_DETALLES(Cadenas.Texto(11144)) = IIf(IMPORTE_CON_LETRA <> "", IMPORTE_CON_LETRA & Cadenas.Texto(93279) & LEYENDA, LEYENDA)
            ROW_DETALLES(Cadenas.Texto(93284)) = IIf(IMPORTE_CON_LETRA <> "", IMPORTE_CON_LETRA & Cadenas.Texto(93279), Cadenas.Texto(93299))
            ROW_DETALLES(Cadenas.Texto(11131)) = NOMBRE_EMPRESA
            ROW_DETALLES(Cadenas.Texto(11236)) = DIRECCION_EMPRESA
            ROW_DETALLES(Cadenas.Texto(93312)) = TELEFONO_EMPRESA
            ROW_DETALLES(Cadenas.Texto(93325)) = FORMA
            ROW_DETALLES(Cadenas.Texto(93338)) = Cadenas.Texto(93353) & RFC_EMPRESA
            ROW_DETALLES(Cadenas.Texto(93364)) = IVA
            ROW_DETALLES(Cadenas.Texto(93379)) = Cadenas.Texto(8246)
            ROW_DETALLES(Cadenas.Texto(93394)) = MONEDA
            ROW_DETALLES(Cadenas.Texto(93409)) = PROVEEDOR
            ROW_DETALLES(Cadenas.Texto(93424)) = SUBTOTAL
            ROW_DETALLES(Cadenas.Texto(93439)) = SUBTOTAL_PROMOCION
            ROW_DETALLES(Cadenas.Texto(93454)) = FECHA
            ROW_DETALLES(Cadenas.Texto(70509)) = numero
            ROW_DETALLES(Cadenas.Texto(93482)) = rst(Cadenas.Texto(58086))
            ROW_DETALLES(Cadenas.Texto(73573)) = rst(Cadenas.Texto(16209))
            ROW_DETALLES(Cadenas.Texto(93495)) = rst(Cadenas.Texto(14081))
            ROW_DETALLES(Cadenas.Texto(93514)) = rst(Cadenas.Texto(16243))
            ROW_DETALLES(Cadenas.Texto(93535)) = TOTAL
            ROW_DETALLES(Cadenas.Texto(70541)) = rst(Cadenas.Texto(93556))
            ' Without tax collection, the tax column is folded into the amount. For numeric values
            ' 100 and 16, the stored amount is 116, while the next line still stores 16
            ' separately.
            If COBRAR_IVA = False Then ROW_DETALLES(Cadenas.Texto(70541)) = rst(Cadenas.Texto(93556)) + rst(Cadenas.Texto(10979))
            ROW_DETALLES(Cadenas.Texto(70560)) = rst(Cadenas.Texto(10979))

            ' The label column records whether tax is charged, so the report can change its
            ' wording.
            If COBRAR_IVA = True Then
                ROW_DETALLES(Cadenas.Texto(93569)) = Cadenas.Texto(93584)
            Else
                ROW_DETALLES(Cadenas.Texto(93569)) = Cadenas.Texto(93609)
            End If

            ROW_DETALLES(Cadenas.Texto(93640)) = rst(Cadenas.Texto(14896))
            ROW_DETALLES(Cadenas.Texto(93659)) = PEDIDO
            ROW_DETALLES(Cadenas.Texto(93674)) = sello
            ' The SAT string is built per row from two detail columns.
            ROW_DETALLES(Cadenas.Texto(93687)) = ObtenerCadenaSAT(rst(Cadenas.Texto(16196)), rst(Cadenas.Texto(58065)))
            ROW_DETALLES(Cadenas.Texto(93700)) = REFERENCIA
            ROW_DETALLES(Cadenas.Texto(93715)) = RFC_RECEPTR
            ROW_DETALLES(Cadenas.Texto(93730)) = OBSERVACIONES
            ROW_DETALLES(Cadenas.Texto(93745)) = COMENTARIOS
            ROW_DETALLES(Cadenas.Texto(119028)) = TIPO_REPORTE

            DT.Rows.Add(ROW_DETALLES)


        End While

        ' Only the rows added in the loop are pending, so Update inserts just those. Rows loaded
        ' by Fill are left as they were.
        ADAP.Update(DT)


        'código de barras
        Dim COD_BAR_1, COD_BAR_2 As String
        COD_BAR_1 = ""
        COD_BAR_2 = ""


        ' Codes and the QR image are produced only when the flag is set, and the same flag picks
        ' the report at the end.
        If GENERAR_CODIGO_QR Then

            Dim rst_cb As DataTableReader
            rst_cb = conexionBD.ConsultaBD_DataTableReader(Cadenas.Texto(35640) & numero)

            ' A missing row or null columns leave both codes empty, which skips the recording and
            ' image steps below.
            If rst_cb.Read Then
                COD_BAR_1 = IIf(IsDBNull(rst_cb(Cadenas.Texto(15034))), "", rst_cb(Cadenas.Texto(15034)))
                COD_BAR_2 = IIf(IsDBNull(rst_cb(Cadenas.Texto(34684))), "", rst_cb(Cadenas.Texto(34684)))
            End If
            rst_cb.Close()

            If COD_BAR_1.Length > 0 Then
                ' The first code is recorded in the local database by embedding it between two
                ' Cadenas texts.
                baseLocal.Update_BD_Local(Cadenas.Texto(95627), Cadenas.Texto(95657) & COD_BAR_1 & Cadenas.Texto(2307), "", False, "", False, "", "", "", -1)
            End If

            Dim ALTURA As Single = 30

            Dim Codigo As String = ""

            Codigo = COD_BAR_2

            If Codigo.Length > 0 Then
                'QR
                Dim colorqr As Integer
                Dim colorqr2 As Integer
                ' The background is opaque white and the foreground opaque black, passed through
                ' ToArgb and back to Color.
                colorqr = Color.FromArgb(255, 255, 255, 255).ToArgb
                colorqr2 = Color.FromArgb(255, 0, 0, 0).ToArgb
                Dim encoder As New ThoughtWorks.QRCode.Codec.QRCodeEncoder()
                ' Byte mode accepts any UTF-8 text. The scale of 3 sets the pixel size of each
                ' module.
                encoder.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE
                encoder.QRCodeScale = Integer.Parse(3)
                encoder.QRCodeVersion = 0
                encoder.QRCodeBackgroundColor = System.Drawing.Color.FromArgb(colorqr)
                encoder.QRCodeForegroundColor = System.Drawing.Color.FromArgb(colorqr2)
                Try
                    ' The image is saved under StartupPath, and that directory is then recorded
                    ' locally. The file is therefore written before its path is stored, and Using
                    ' disposes the bitmap afterwards.
                    Using QR As System.Drawing.Image = encoder.Encode(Codigo, System.Text.Encoding.UTF8)

                    ALTURA = QR.Height

                    QR.Save(System.Windows.Forms.Application.StartupPath & Cadenas.Texto(34711), System.Drawing.Imaging.ImageFormat.Png)
                    baseLocal.Update_BD_Local(Cadenas.Texto(95627), Cadenas.Texto(95674) & System.Windows.Forms.Application.StartupPath & Cadenas.Texto(95691), "", False, "", False, "", "", "", -1)
                    End Using
                Catch ex As Exception
                    ' A failure in encoding or saving only shows a message. Execution continues to
                    ' printing, so the ticket can print without a new image.
                    MessageBox.Show(ex.Message)
                End Try

            End If


        End If

        'impresion del nuevo ticket

        baseLocal.GrabacionBD(Cadenas.Texto(119039) & Principal.traducirTexto(conexionBD, Cadenas.Texto(34744)) & Cadenas.Texto(886))
        ' Like the statement above it, each of these writes a prefix text, a label translated
        ' through Principal.traducirTexto and the closing text Cadenas.Texto(886) to the local
        ' database before printing.
        baseLocal.GrabacionBD(Cadenas.Texto(119098) & Principal.traducirTexto(conexionBD, Cadenas.Texto(34757)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(119157) & Principal.traducirTexto(conexionBD, Cadenas.Texto(28998)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(119216) & Principal.traducirTexto(conexionBD, Cadenas.Texto(119275)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(119282) & Principal.traducirTexto(conexionBD, Cadenas.Texto(34795)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(119341) & Principal.traducirTexto(conexionBD, Cadenas.Texto(119400)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(119419) & Principal.traducirTexto(conexionBD, Cadenas.Texto(34806)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(119478) & Principal.traducirTexto(conexionBD, Cadenas.Texto(119537)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(119568) & Principal.traducirTexto(conexionBD, Cadenas.Texto(59887)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(119627) & Principal.traducirTexto(conexionBD, Cadenas.Texto(119686)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(119715) & Principal.traducirTexto(conexionBD, Cadenas.Texto(37662)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(119774) & Principal.traducirTexto(conexionBD, Cadenas.Texto(28937)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(119833) & Principal.traducirTexto(conexionBD, Cadenas.Texto(34840)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(119892) & Principal.traducirTexto(conexionBD, Cadenas.Texto(28880)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(119951) & Principal.traducirTexto(conexionBD, Cadenas.Texto(28897)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(120010) & Principal.traducirTexto(conexionBD, Cadenas.Texto(28918)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(120069) & Principal.traducirTexto(conexionBD, Cadenas.Texto(34867)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(120128) & Principal.traducirTexto(conexionBD, Cadenas.Texto(120187)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(120202) & Principal.traducirTexto(conexionBD, Cadenas.Texto(34885)) & Cadenas.Texto(886))
        baseLocal.GrabacionBD(Cadenas.Texto(120261) & Principal.traducirTexto(conexionBD, Cadenas.Texto(34906)) & Cadenas.Texto(886))

        If GENERAR_CODIGO_QR Then
            ' The report with the QR image is chosen only when the flag that generated the image
            ' is set.
            EnviarAImpresora(Cadenas.Texto(122255))
        Else
            EnviarAImpresora(Cadenas.Texto(122354))
        End If
    End Sub
End Class
