' Builds and sends a sale or quote ticket to a printer, or shows it on screen, and computes the
' extra-charge and tax amounts used on it. ProcesarTicket picks a path from the print mode. Mode 2
' builds the ticket text and passes it to Imprimirdocumento. Mode 3 first copies the ticket data
' into the Documento2_ fields and then prints through a PrintDocument. With no printer name, the
' text is shown in frmTicketPantalla. The helper queries run through Conexion and return 0 when
' any step throws.
Imports System.Drawing.Printing

Partial Public Class ImprimirVF_F

    ''' <summary>
    ''' Ticket data for the PrintDocument path. ProcesarTicket fills these in mode 3 before calling
    ''' ImprimirTextoPD, which takes no arguments and reads the printer name from here.
    ''' </summary>
    Dim Documento2_Cod_Comprobante As String
    Dim Documento2_NombreImpresora As String
    Dim Documento2_Columnas As Integer
    Dim Documento2_ncf As String
    Dim Documento2_Tipo_Comprobante As String
    Dim Documento2_Abreviatura As String
    Dim Documento2_Imagen As Image
    Dim Documento2_Cola As String
    Dim Documento2_ImagenCodigoQR As Image
    Dim Conexion As ConexionNet
    ''' <summary>
    ''' Passed to the description and header builders along with the ticket data.
    ''' </summary>
    Dim ImprimirSecuencialEstado As Integer

    ''' <summary>
    ''' Sums For_Adicional rows for this ncf and voucher. Only when the sum is positive is Indice
    ''' set, to the voucher's total or subtotal rounded by CInt. When the sum is zero, null or the
    ''' query fails, Indice keeps the caller's value.
    ''' </summary>
    Private Function ObtenerSumatoriaAgenciaTotaledetalle(ncf As String, ByVal cod_comprobante As Long, ByRef Indice As Integer) As Double
        Dim valor As Double = 0

        Try
            ' Doubling single quotes keeps an ncf such as O'Neil inside the string literal.
            Dim sql As String = "select sum(valor) as valor from For_Adicional where" & _
                                " ncf='" & Replace(ncf, "'", "''") & "'" & _
                                " AND Cod_Comprobante=" & cod_comprobante

            Dim Dr_Consulta_Sql As DataTableReader = Me.Conexion.ConsultaBD_DataTableReader(sql)

            If Dr_Consulta_Sql.Read Then
                If Not IsDBNull(Dr_Consulta_Sql.Item(0)) Then
                    valor = CDbl(Dr_Consulta_Sql.Item(0))
                    If valor > 0 Then Indice = CInt(ObtenerIndiceMontoAdicional(cod_comprobante, ncf))
                End If
            End If
            Dr_Consulta_Sql.Close()
        Catch ex As Exception
            valor = 0
        End Try

        Return valor

    End Function

    Private Function ObtenerIndiceMontoAdicional(ByVal cod_comprobante As Long, ByVal ncf As String) As Double
        Dim valorRef As String = "SUBTOTAL"
        ' "Factura" in any letter case reads ValorTOTAL; any other ncf reads ValorSUBTOTAL.
        If ncf.ToLower() = "factura" Then valorRef = "TOTAL"

        Dim valor As Double = 0

        Try
            ' isnull turns a null column into 0. A missing voucher row leaves valor at 0.
            Dim sql As String = "SELECT isnull(Valor" & valorRef & ",0) as Total FROM Comprobante WHERE COD_COMPROBANTE=" & cod_comprobante

            Dim Dr_Consulta_Sql As DataTableReader = Me.Conexion.ConsultaBD_DataTableReader(sql)

            If Dr_Consulta_Sql.Read Then
                If Not IsDBNull(Dr_Consulta_Sql.Item(0)) Then
                    valor = CDbl(Dr_Consulta_Sql.Item(0))
                End If
            End If
            Dr_Consulta_Sql.Close()
        Catch ex As Exception
            valor = 0
        End Try

        Return valor

    End Function

    Private Function ObtenerSumatoriaAgenciaTotalsignos(ByVal ncf As String, ByVal cod_comprobante As Long) As Double
        Dim valor As Double = 0

        Dim requiereNCF As Boolean = False
        ' The flag is concatenated into the SQL as its VB text, so the condition becomes
        ' Requiere_NCF=True or Requiere_NCF=False.
        If ncf.ToLower() = "factura" Then requiereNCF = True

        Try
            Dim sql As String = "select sum(valor) as valor from For_Adicional where" & _
                                " codigo_comprobante=" & cod_comprobante & _
                                " AND Requiere_NCF=" & requiereNCF

            Dim Dr_Consulta_Sql As DataTableReader = Me.Conexion.ConsultaBD_DataTableReader(sql)

            ' The aggregate query returns a single row, so the loop adds that one value to 0.
            While Dr_Consulta_Sql.Read
                If Not IsDBNull(Dr_Consulta_Sql.Item(0)) Then
                    valor = CDbl(valor + Dr_Consulta_Sql.Item(0))
                End If
            End While
            Dr_Consulta_Sql.Close()
        Catch ex As Exception
            valor = 0
        End Try

        Return valor

    End Function

    ''' <summary>
    ''' Tax-included example: base 118 at 18 gives 118 - 118/1.18 = 18. Tax-added example: base 100
    ''' at 18 gives 100 × 0.18 = 18. Both results are rounded to 4 decimals, with halves rounded
    ''' away from zero.
    ''' </summary>
    Public Function ObtenerValorImpuesto(impuestoIncluido As Boolean, base As Double, tipoImpuesto As Double) As Double
        Dim resultado As Double = 0

        If impuestoIncluido Then
            resultado = base - (base / (1 + (tipoImpuesto / 100)))
        Else
            resultado = base * (tipoImpuesto / 100)
        End If

        resultado = Math.Round(resultado, 4, MidpointRounding.AwayFromZero)

        Return resultado
    End Function

    Friend Sub ProcesarTicket(Documento2_NombreImpresora As String, Documento2_Columnas As Integer, Documento2_Cortadora As String, Documento2_Cod_Comprobante As Integer, Documento2_Serie As String, Documento2_Tipo_Comprobante As String, Documento2_Abreviatura As String, Documento2_GenerarCodigoQR As Image)
        ' Read once here, because the NCF flag changes both the blank lines added to the text and
        ' the call to Imprimirdocumento.
        Dim necesitaNCF As Boolean = RequiereNCF()
        Dim modoImpresion As Integer = ObtenerModoImpresion()

        If Documento2_NombreImpresora.Length > 0 Then

            If modoImpresion = 1 Then

            ElseIf modoImpresion = 2 Then

                ' The ticket text is the voucher description followed by its header.
                Dim TXTDocumento As String = ObtenerDescripcionTipoComprobante(Documento2_Columnas, Documento2_Cod_Comprobante, ImprimirSecuencialEstado, Documento2_Serie) &
                    ObtenerCabeceraComprobante(Documento2_Columnas, Documento2_Cod_Comprobante, ImprimirSecuencialEstado, Documento2_Serie, Documento2_Tipo_Comprobante, Documento2_Abreviatura)

                ' Tickets without NCF get one extra trailing line, and the "cotizacion" series
                ' gets a second one.
                If Not necesitaNCF Then
                    TXTDocumento += vbCrLf
                    If LCase(Documento2_Serie) = "cotizacion" Then
                        TXTDocumento += vbCrLf
                    End If
                End If


                If Documento2_NombreImpresora.Length > 0 Then

                    ' This path always prints without a QR image, whatever image the caller
                    ' passed.
                    Documento2_GenerarCodigoQR = Nothing
                    Imprimirdocumento(TXTDocumento, Documento2_NombreImpresora, Documento2_Cortadora, necesitaNCF, Documento2_Cod_Comprobante, Documento2_GenerarCodigoQR, 0)
                    ' The cut is sent only after printing, and only when a cutter command was
                    ' given.
                    If Documento2_Cortadora.Length > 0 Then
                        CortarTicket(Documento2_NombreImpresora, Documento2_Cortadora, "")
                    End If
                Else

                    Dim porPantalla As New frmTicketPantalla(TXTDocumento)
                    porPantalla.ShowDialog()
                End If

            ElseIf modoImpresion = 3 Then

                ' The fields must be set before ImprimirTextoPD runs. The series is stored in
                ' Documento2_ncf, and the cutter command in Documento2_Cola.
                Me.Documento2_Cod_Comprobante = CStr(Documento2_Cod_Comprobante)
                Me.Documento2_NombreImpresora = Documento2_NombreImpresora
                Me.Documento2_Columnas = Documento2_Columnas
                Me.Documento2_ncf = Documento2_Serie
                Me.Documento2_Tipo_Comprobante = Documento2_Tipo_Comprobante
                Me.Documento2_Abreviatura = Documento2_Abreviatura
                Me.Documento2_Imagen = Documento2_GenerarCodigoQR
                Me.Documento2_Cola = Documento2_Cortadora

                Me.ImprimirTextoPD()
                If Documento2_Cortadora.Length > 0 Then
                    CortarTicket(Documento2_NombreImpresora, Documento2_Cortadora, "")
                End If

            End If

        Else

            ' With no printer name, the same text is built as in mode 2 and shown in a modal
            ' window.
            Dim TXTDocumento As String = ObtenerDescripcionTipoComprobante(Documento2_Columnas, Documento2_Cod_Comprobante, ImprimirSecuencialEstado, Documento2_Serie) &
                ObtenerCabeceraComprobante(Documento2_Columnas, Documento2_Cod_Comprobante, ImprimirSecuencialEstado, Documento2_Serie, Documento2_Tipo_Comprobante, Documento2_Abreviatura)

            If Not necesitaNCF Then
                TXTDocumento += vbCrLf
                If LCase(Documento2_Serie) = "cotizacion" Then
                    TXTDocumento += vbCrLf
                End If
            End If

            Dim porPantalla As New frmTicketPantalla(TXTDocumento)
            porPantalla.ShowDialog()
        End If

    End Sub

#Region "Imprimir Ticket por PD"

    Public Sub ImprimirTextoPD()
        If Documento2_NombreImpresora.Length > 0 Then
            ' Printers whose name contains "pos_" in any case are skipped by this path, and
            ' nothing is printed here.
            If Not LCase(Documento2_NombreImpresora).Contains("pos_") Then
                Dim pd As New PrintDocument()

                pd.PrinterSettings.PrinterName = Documento2_NombreImpresora
                ' StandardPrintController prints without showing the progress dialog.
                pd.PrintController = New StandardPrintController

                Dim ps As New PaperSource()
                ps.SourceName = "Tray 1"
                ps.RawKind = 276
                pd.DefaultPageSettings.PaperSource = ps

                ' The page content comes from imprimir_PrintPage. Print runs synchronously, so
                ' Dispose happens after the pages are sent.
                AddHandler pd.PrintPage, AddressOf imprimir_PrintPage

                pd.Print()
                pd.Dispose()
            End If
        Else
            ' Reached when the printer-name field is empty, for example when it was not set
            ' beforehand.
            MsgBox("No Existe Impresora", MsgBoxStyle.Information)
        End If
    End Sub

#End Region
End Class
