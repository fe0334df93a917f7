' Produces sales tickets through two separate channels: a VB6-style Printer object `p`, which lays
' out text, lines and images, and a raw winspool job, which sends command strings straight to the
' printer. InicioImpresion opens the raw job. The layout methods then move `p`'s CurrentX and
' CurrentY, pick fonts and print text; columns are built with IrColum or IrTabs plus
' EscribirLetras, and EscribirLinea ends each row. FinImpresion closes the raw job first and then
' ends `p`'s document. EscogerDiseno must be called before DetalleProductos, because that choice
' decides which row layout each product gets.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Public Class impresionTicket
    Dim p As New Printer
    Dim _Path As String
    Public nombreImpresora As String
    ''' <summary>
    ''' Read by EscribirLinea only; with Default it leaves CurrentX wherever earlier column moves
    ''' put it.
    ''' </summary>
    Private _Align As TextAlignment = TextAlignment.Default


    ''' <summary>
    ''' Sequential layout with ANSI string pointers, so an instance can be passed as the DOC_INFO_1
    ''' structure that StartDocPrinter expects at level 1.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Class DOCINFOA
        <MarshalAs(UnmanagedType.LPStr)> _
        Public pDocName As String

        <MarshalAs(UnmanagedType.LPStr)> _
        Public pOutputFile As String
        <MarshalAs(UnmanagedType.LPStr)> _
        Public pDataType As String
    End Class

    <DllImport("winspool.Drv", EntryPoint:="OpenPrinterA", SetLastError:=True, CharSet:=CharSet.Ansi, _
     ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function OpenPrinter(<MarshalAs(UnmanagedType.LPStr)> szPrinter As String, ByRef hPrinter As IntPtr, _
    pd As IntPtr) As Boolean
    End Function
    <DllImport("winspool.Drv", EntryPoint:="ClosePrinter", SetLastError:=True, ExactSpelling:=True, _
       CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function ClosePrinter(hPrinter As IntPtr) As Boolean
    End Function
    <DllImport("winspool.Drv", EntryPoint:="StartDocPrinterA", SetLastError:=True, CharSet:=CharSet.Ansi, _
       ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function StartDocPrinter(hPrinter As IntPtr, level As Int32, <[In](), _
    MarshalAs(UnmanagedType.LPStruct)> _
    di As DOCINFOA) As Boolean
    End Function
    <DllImport("winspool.Drv", EntryPoint:="EndDocPrinter", SetLastError:=True, ExactSpelling:=True, _
       CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function EndDocPrinter(hPrinter As IntPtr) As Boolean

    End Function
    <DllImport("winspool.Drv", EntryPoint:="StartPagePrinter", SetLastError:=True, ExactSpelling:=True, _
       CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function StartPagePrinter(hPrinter As IntPtr) As Boolean
    End Function
    <DllImport("winspool.Drv", EntryPoint:="EndPagePrinter", SetLastError:=True, ExactSpelling:=True, _
     CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function EndPagePrinter(hPrinter As IntPtr) As Boolean
    End Function
    <DllImport("winspool.Drv", EntryPoint:="WritePrinter", SetLastError:=True, ExactSpelling:=True, _
      CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function WritePrinter(hPrinter As IntPtr, pBytes As IntPtr, dwCount As Int32, ByRef dwWritten As Int32) _
     As Boolean
    End Function

    Dim bIsDebug As Boolean = False
    ''' <summary>
    ''' Spooler handle shared by OpenPrint, EnviarComando and ClosePrint; it is only valid while
    ''' PrinterOpen is True.
    ''' </summary>
    Dim hPrinter As New IntPtr(0)
    Dim di As New DOCINFOA()
    Dim PrinterOpen As Boolean = False
    Dim tipoTicket As Integer


    Private ReadOnly Property PrinterIsOpen() As Boolean
        Get
            Return PrinterOpen
        End Get
    End Property
    ''' <summary>
    ''' Opens the printer, starts a document and then a page, and sets PrinterOpen only if all three
    ''' steps succeed. A failed step rolls back the ones before it, so no handle is left open. If
    ''' the job is already open, it skips straight to returning True. The name is passed to
    ''' SetPrinterName whether or not opening worked.
    ''' </summary>
    Private Function OpenPrint(ByVal szPrinterName As String) As Boolean
        If PrinterOpen = False Then
            di.pDocName = "RAW"
            ' The RAW data type makes the spooler pass the bytes to the device without driver
            ' rendering, which lets control sequences reach the printer.
            di.pDataType = "RAW"
            If (OpenPrinter(szPrinterName.Normalize(), hPrinter, IntPtr.Zero)) Then
                If (StartDocPrinter(hPrinter, 1, di)) Then
                    If (StartPagePrinter(hPrinter)) Then
                        PrinterOpen = True
                    Else
                        EndDocPrinter(hPrinter)
                    End If
                End If
                ' This is also reached when StartDocPrinter fails, so a handle from a successful
                ' OpenPrinter is always released.
                If Not PrinterOpen Then ClosePrinter(hPrinter)
            End If
        End If
        Dim abierta As Boolean
        abierta = PrinterOpen
        SetPrinterName(szPrinterName)
        Return abierta
    End Function
    Private Sub ClosePrint()
        If PrinterOpen = True Then
            EndPagePrinter(hPrinter)
            EndDocPrinter(hPrinter)
            ClosePrinter(hPrinter)
            PrinterOpen = False
        End If
    End Sub

    ''' <summary>
    ''' Splits accented letters into base letter plus combining mark (FormD), drops the marks and
    ''' recomposes, so "canción" becomes "cancion" and "ñ" becomes "n". Other characters pass
    ''' through unchanged.
    ''' </summary>
    Private Shared Function QuitarAcento(stIn As String) As String

        'Pasamos el string a formD
        Dim TempS As String = stIn.Normalize(System.Text.NormalizationForm.FormD)
        Dim sb As New System.Text.StringBuilder()
        For i = 0 To TempS.Length - 1
            Dim uc As Globalization.UnicodeCategory = _
                    Globalization.CharUnicodeInfo.GetUnicodeCategory(TempS(i))
            If uc <> Globalization.UnicodeCategory.NonSpacingMark Then
                'Si no es acento, los metemos en el nuevo string
                sb.Append(TempS(i))
            End If
        Next
        Return sb.ToString().Normalize(System.Text.NormalizationForm.FormC)
    End Function

    ''' <summary>
    ''' Writes the string to the open raw job as ANSI bytes and returns WritePrinter's result, or
    ''' False when no job is open. The printer name argument is not used here.
    ''' </summary>
    Public Function EnviarComando(ByVal szPrinterName As String, ByVal szString As String) As Boolean
        Dim dwCount As Integer
        If PrinterOpen Then
            Dim pBytes As IntPtr
            Dim bSuccess As Boolean
            Dim dwWritten As Integer = 0
            dwCount = szString.Length
            ' The unmanaged buffer is freed right after the write, whatever the write returned.
            pBytes = Marshal.StringToCoTaskMemAnsi(szString)
            bSuccess = WritePrinter(hPrinter, pBytes, dwCount, dwWritten)
            Marshal.FreeCoTaskMem(pBytes)
            Return bSuccess
        Else
            Return False
        End If
    End Function

    Public Sub NuevaPagina()
        p.NewPage()
    End Sub
    ''' <summary>
    ''' The loop runs from 0 to nSalto inclusive, so the default of 1 prints two empty lines and 0
    ''' prints one.
    ''' </summary>
    Public Sub FeedPaper(Optional nSalto As Integer = 1)
        For i As Integer = 0 To nSalto
            EscribirLinea("")
        Next
    End Sub
    ''' <summary>
    ''' Divides the page width into 32 equal columns numbered from 0; with a width of 3200, column 9
    ''' puts CurrentX at 900.
    ''' </summary>
    Public Sub IrColum(Optional ByVal NumColum As Integer = 0)
        Dim anchoColumna As Single = p.Width / 32
        p.CurrentX = anchoColumna * (NumColum)
    End Sub
    ''' <summary>
    ''' Four tab stops numbered from 1: tab 1 is the left edge, tab 2 a quarter of the width and tab
    ''' 3 half of it.
    ''' </summary>
    Public Sub IrTabs(Optional nTab As Integer = 1)
        Dim anchoTab As Single = p.Width / 4
        p.CurrentX = anchoTab * (nTab - 1)
    End Sub
    Public Sub SubrayadoOn()
        p.FontUnderline = True
    End Sub
    Public Sub SubrayadoOff()
        p.FontUnderline = False
    End Sub
    Public Sub Copias(ByVal copias As String)
        ' Convert.ToInt16 throws on text that is not a whole number or lies outside the Short
        ' range.
        Dim NumCopias As Short = Convert.ToInt16(copias)
        p.Copies = NumCopias
    End Sub
    Public Sub EndDoc()
        p.EndDoc()
    End Sub
    Public Sub EndJob()
        EndDoc()
    End Sub
    Public Property Alignment As TextAlignment
        Get
            Return _Align
        End Get
        Set(ByVal value As TextAlignment)
            _Align = value
        End Set
    End Property
    Public Sub AlignLeft()
        _Align = TextAlignment.Left
    End Sub
    Public Sub AlignCenter()
        _Align = TextAlignment.Center
    End Sub
    Public Sub AlignRight()
        _Align = TextAlignment.Right
    End Sub

    Public Property FontName() As String
        Get
            Return p.FontName
        End Get
        Set(ByVal value As String)
            p.FontName = value
        End Set
    End Property
    Public Property FontSize() As Single
        Get
            Return p.FontSize
        End Get
        Set(ByVal value As Single)
            p.FontSize = value
        End Set
    End Property
    Public Property Bold() As Boolean
        Get
            Return p.FontBold
        End Get
        Set(ByVal value As Boolean)
            p.FontBold = value
        End Set
    End Property

    ''' <summary>
    ''' Draws from the current point to the right edge at the current height, then moves down 5
    ''' units so the next text does not touch the line.
    ''' </summary>
    Public Sub DrawLine()
        p.DrawWidth = 1
        p.Line(CSng(p.Width), p.CurrentY)
        p.CurrentY += 5
    End Sub
    Public Sub FuenteNormal()
        ' Font sizes in these presets are in points and change only the size, keeping `p`'s
        ' current name and boldness.
        FontSize = 9.5
    End Sub
    Public Sub FuenteGrande()
        FontSize = 14
    End Sub
    Public Sub FuenteMediana()
        FontSize = 12
    End Sub
    Public Sub FuentePequena()
        FontSize = 8
    End Sub

    Public Sub AsignarTamFuente(Optional ByVal Tam As Single = 7.2)
        FontSize = Tam
    End Sub
    Public Sub SetFont(Optional FontTamano As Single = 9.5,
                        Optional FontNombre As String = "Arial",
                       Optional BoldEstado As Boolean = False)
        FontSize = FontTamano
        FontName = FontNombre
        Bold = BoldEstado

    End Sub
    ''' <summary>
    ''' Measures the original text but prints the accent-stripped text, and Print ends the line.
    ''' Centering example: with a width of 300 and text 100 wide, CurrentX becomes 150 − 50.0005 =
    ''' 99.9995. Called with "" it just closes the row that the EscribirLetras calls built.
    ''' </summary>
    Public Sub EscribirLinea(ByVal Text As String)
        Dim dWitdh As Single = p.TextWidth(Text)

        Select Case _Align
            Case TextAlignment.Left
                p.CurrentX = 0.1
            Case TextAlignment.Center
                p.CurrentX = p.Width / 2 - (dWitdh + 0.001) / 2
            Case TextAlignment.Right
                p.CurrentX = p.Width - dWitdh
        End Select
        p.Print(QuitarAcento(Text))
    End Sub
    ''' <summary>
    ''' Always centered, whatever the Alignment setting, and printed without accent removal in the
    ''' current font.
    ''' </summary>
    Public Sub ImprimirCodBarras(numeroCodBarras As String)
        Dim dWitdhLetras As Single = p.TextWidth(numeroCodBarras)

        p.CurrentX = p.Width / 2 - (dWitdhLetras + 0.001) / 2

        p.Print(numeroCodBarras)
    End Sub


    ''' <summary>
    ''' A width or height of 0 falls back to 50. The image is drawn at Y 0 with posimagen as X, and
    ''' CurrentY is then set to the image height plus 1, measured from the top of the page.
    ''' </summary>
    Public Sub ImprimirImagen(imagen As Image, anchoImagen As Integer, altoImagen As Integer, posimagen As Integer)
        If anchoImagen = 0 Then
            anchoImagen = 50

        End If
        If altoImagen = 0 Then
            altoImagen = 50
        End If
        p.PaintPicture(imagen, posimagen, 0, anchoImagen, altoImagen, 0, 0)
        p.CurrentY = altoImagen + 1
    End Sub
    Public Sub CabeceraProdutos(ByVal txtcantidad As String, ByVal txtdetalle As String, ByVal txtPU As String, ByVal txtptotal As String)
        IrColum(0)
        EscribirLetras(txtcantidad)
        IrColum(9)
        EscribirLetras(txtdetalle)
        IrColum(14)
        EscribirLetras(txtPU)
        IrColum(20)
        EscribirLetras(txtptotal)
        EscribirLinea("")
        DrawLine()
    End Sub
    ''' <summary>
    ''' Write adds no line break, so several calls after IrColum or IrTabs fill one row until
    ''' EscribirLinea ends it.
    ''' </summary>
    Public Sub EscribirLetras(ByVal Text As String)
        p.Write(QuitarAcento(Text))
    End Sub
    ''' <summary>
    ''' Text of up to 20 characters goes on one line; longer text is cut after the 20th character
    ''' and the rest goes on a second line, whatever its length. A 35-character address prints as 20
    ''' + 15.
    ''' </summary>
    Public Sub Escribirdireccion(Text As String)
        Dim lentxt As Integer = Text.Length
        Dim linea1 As String = Text
        Dim resto = lentxt - 20
        Dim linea2 As String = Text

        If lentxt <= 20 Then
            EscribirLinea(Text)
        Else
            If lentxt > 20 Then
                linea1 = Text.Substring(0, 20)
                linea2 = Text.Substring(20, resto)

                EscribirLinea(linea1)
                EscribirLinea(linea2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Header and detail use the same three tab stops (0, ¼ and ½ of the width), so each value sits
    ''' under its heading.
    ''' </summary>
    Public Sub CabeceraImpuestos(txttipoIva As String, txtbase As String, txtcuota As String)
        IrTabs(1)
        EscribirLetras(txttipoIva)
        IrTabs(2)
        EscribirLetras(txtbase)
        IrTabs(3)
        EscribirLetras(txtcuota)
        EscribirLinea("")
        DrawLine()
    End Sub
    Public Sub DetalleImpuestos(ByVal tipoIva As String, ByVal base As String, ByVal cuota As String)
        IrTabs(1)
        EscribirLetras(tipoIva)
        IrTabs(2)
        EscribirLetras(base)
        IrTabs(3)
        EscribirLetras(cuota)
        EscribirLinea("")
    End Sub

    ''' <summary>
    ''' The result of OpenPrint is ignored. If opening fails, later ImprimirComando and AbrirGaveta
    ''' calls send nothing, because EnviarComando returns False.
    ''' </summary>
    Public Sub InicioImpresion(ByVal impresora As String)
        nombreImpresora = impresora
        OpenPrint(nombreImpresora)
    End Sub
    ''' <summary>
    ''' Closes the raw job before ending `p`'s document, which sends the laid-out page.
    ''' </summary>
    Public Sub FinImpresion()
        ClosePrint()
        EndDoc()
    End Sub
    Public Sub ImprimirComando(ByVal Line As String)
        EnviarComando(nombreImpresora, Line)
    End Sub
    ''' <summary>
    ''' Both constants begin with the same two characters; eGaveta goes through the raw channel
    ''' only, so it needs InicioImpresion first.
    ''' </summary>
    Public Const eGaveta As String = Chr(27) & "@" & Chr(27) & "p" & Chr(0) & Chr(46) & Chr(125)
    Public Const eInicio As String = Chr(27) & "@"
    Public Sub AbrirGaveta()
        ImprimirComando(eGaveta)
    End Sub

#Region "diseno del tiket de venta"
    ''' <summary>
    ''' Each product takes two lines: the description left-aligned, then "X" plus the quantity at
    ''' column 1, the unit price at column 6 and the total at column 15.
    ''' </summary>
    Private Sub Diseno1(ByVal Cantidad As String, ByVal Descripcion As String, ByVal PrecioUnit As String, ByVal PrecioTotal As String)
        ' Pass 0 prints the description. Pass 1 prints the quantity and price
        ' row.
        For i = 0 To 1
            If i = 0 Then
                AlignLeft()
                EscribirLinea(Descripcion)

            Else
                IrColum(1)
                EscribirLetras("X" + Cantidad)
                IrColum(6)
                EscribirLetras(PrecioUnit)
                IrColum(15)
                EscribirLetras(PrecioTotal)
                EscribirLinea("")

            End If
        Next
    End Sub
    ''' <summary>
    ''' Each product fits on one line: the quantity at column 1, the description cut to 20
    ''' characters from column 4, the unit price at column 11 and the total at column 16.
    ''' </summary>
    Private Sub Diseno2(ByVal Cantidad As String, ByVal Descripcion As String, ByVal PrecioUnit As String, ByVal PrecioTotal As String)
        AlignLeft()
        IrColum(1)
        EscribirLetras(Cantidad)
        IrColum(4)
        If Descripcion.Length > 20 Then
            EscribirLetras(Descripcion.Substring(0, 20))
        Else
            EscribirLetras(Descripcion)
        End If
        IrColum(11)
        EscribirLetras(PrecioUnit)
        IrColum(16)
        EscribirLetras(PrecioTotal)
        EscribirLinea("")


    End Sub

    Public Enum TextAlignment As Byte
        [Default] = 0
        Left = 1
        Center = 2
        Right = 3
    End Enum
    ''' <summary>
    ''' Values other than 1 and 2 keep the previous layout. Because tipoTicket starts at 0,
    ''' DetalleProductos prints nothing until a valid layout has been chosen.
    ''' </summary>
    Public Sub EscogerDiseno(ByVal _tipoTicket As Integer)
        If _tipoTicket = 1 Then
            tipoTicket = _tipoTicket
        ElseIf _tipoTicket = 2 Then
            tipoTicket = _tipoTicket
        End If
    End Sub
    ''' <summary>
    ''' Routes the row to Diseno1 or Diseno2 according to tipoTicket; when no layout is set, the row
    ''' is silently skipped.
    ''' </summary>
    Public Sub DetalleProductos(ByVal cantidad As String, ByVal detalle As String, ByVal precioUnitarioSubtotal As String, ByVal cantidadXprecioUnitario As String)
        Select Case tipoTicket
            Case 1
                Diseno1(cantidad, detalle, precioUnitarioSubtotal, cantidadXprecioUnitario)

            Case 2
                Diseno2(cantidad, detalle, precioUnitarioSubtotal, cantidadXprecioUnitario)

        End Select
    End Sub
#End Region

End Class
