' Reads paid amounts, due days, invoice totals and a base value for a company from the database,
' and prints a ticket's plain text in one of three ways: through ImprimirTexto, through a
' PrintDocument, or in an on-screen form. Each query helper builds its SQL from the document title
' and the company id, and reads the first column. A helper returns 0 when the value is NULL or an
' exception occurs. ImprimirTxtDocumento chooses the route from ObtenerModoImpresion. In mode 3 it
' stores its arguments in class fields before calling ImprimirTextoPD, because that method's
' PrintPage handler receives only event arguments.
Imports System.Drawing.Printing

Partial Public Class Imprimir_F

    ''' <summary>
    ''' These fields carry the mode 3 arguments, as assigned in ImprimirTxtDocumento. For example,
    ''' tipo holds the printer name, id_tbl holds the copy count and serie2 holds parametro_id1 as
    ''' text.
    ''' </summary>
    Dim serie2 As String
    Dim tipo As String
    Dim id_tbl As Integer
    Dim f_emision As String
    Dim nif As String
    Dim iban As String
    Dim ubicacion As String
    Dim imagemPie As Image
    Dim con As ConexionNet
    Dim c_diferencia As Integer

    ''' <summary>
    ''' Returns the paid amount recorded for this title and company. dias_vencimiento is written
    ''' only when that amount is above 0; otherwise the caller's value stays unchanged.
    ''' </summary>
    Private Function ObtenerImportePagado(titulo_ticket As String, id_empresa As Long, ByRef dias_vencimiento As Integer) As Double

        Dim res As Double = 0.0

        Try

            ' Single quotes in the title are doubled, so the title stays inside the SQL string
            ' literal.
            Dim s As String = "SELECT importe_pagado FROM registros_pagos WHERE tipo_documento = '" & Replace(titulo_ticket, "'", "''") & "' AND id_empresa = " & id_empresa

            Dim dt As DataTableReader = con.ConsultaBD_DataTableReader(s)

            If dt.Read() Then

                If Not IsDBNull(dt(0)) Then

                    res = CDbl(dt(0))

                    ' CInt rounds the Double from ObtenerValorDiasVencimiento to the nearest
                    ' integer.
                    If res > 0.0 Then
                        'obtener los días de vencimiento
                        dias_vencimiento = CInt(ObtenerValorDiasVencimiento(id_empresa, titulo_ticket))
                    End If

                End If

            End If

            dt.Close()

        Catch ex As Exception

            res = 0.0

        End Try

        Return res

    End Function

    ''' <summary>
    ''' Titles other than factura, compared case-insensitively, read the RECIBO configuration row.
    ''' </summary>
    Private Function ObtenerValorDiasVencimiento(id_empresa As Long, titulo_ticket As String) As Double

        Dim modelo As String = "RECIBO"

        If (titulo_ticket.ToLower() = "factura") Then
            modelo = "FACTURA"
        End If

        Dim res As Double = 0.0

        Try

            Dim s As String = "SELECT vencimiento_pago FROM configuraciones_tickets WHERE modelo = '" & modelo & "' AND id_empresa = " & id_empresa

            Dim dt As DataTableReader = con.ConsultaBD_DataTableReader(s)

            If dt.Read() Then

                If Not IsDBNull(dt(0)) Then

                    res = CDbl(dt(0))

                End If

            End If

            dt.Close()

        Catch ex As Exception

            res = 0.0

        End Try

        Return res

    End Function

    Private Function ObtenerPrecioTotalCalculado(tipo_documento As String, id_empresa As Long) As Double

        Dim res As Double = 0.0
        Dim hay_tipo_impuesto_pers As Boolean = False

        If (tipo_documento.ToLower() = "factura") Then
            hay_tipo_impuesto_pers = True
        End If

        Try

            ' VB turns the Boolean into True or False in the SQL text. Factura titles therefore
            ' sum rows flagged true, and all other titles sum rows flagged false. SUM yields one
            ' row, which is NULL when nothing matches, so the result stays 0.
            Dim s As String = "SELECT SUM(precio_total) FROM facturas WHERE id_empresa = " & id_empresa & " AND tipo_impuesto_pers = " & hay_tipo_impuesto_pers

            Dim dt As DataTableReader = con.ConsultaBD_DataTableReader(s)

            While dt.Read()

                If Not IsDBNull(dt(0)) Then

                    res += dt(0)

                End If

            End While

            dt.Close()

        Catch ex As Exception

            res = 0.0

        End Try

        Return res

    End Function

    Private Function ObtenerValorBase(tipo_documento As String, id_empresa As Long) As Double

        Dim res As Double = 0.0

        ' Only recibo or factura titles reach the query. The query does not filter by model, so
        ' the first row returned for the company is used.
        If tipo_documento.ToLower() <> "recibo" And tipo_documento.ToLower() <> "factura" Then

            Return 0.0

        Else

            Try

                Dim s As String = "SELECT valor_base FROM configuraciones_tickets WHERE id_empresa = " & id_empresa

                Dim dt As DataTableReader = con.ConsultaBD_DataTableReader(s)

                If dt.Read() Then

                    If Not IsDBNull(dt(0)) Then

                        res = CDbl(dt(0))

                    End If

                End If

                dt.Close()

            Catch ex As Exception

                res = 0.0

            End Try

            Return res

        End If

    End Function

    ''' <summary>
    ''' If the tax is included, it is extracted from a gross amount: base 121 at 21 gives 121 -
    ''' 121/1.21 = 21. Otherwise it is added on top: base 100 at 21 gives 21.
    ''' </summary>
    Public Function ObtenerValorImpuesto(impuestoIncluido As Boolean, base As Double, tipoImpuesto As Double) As Double

        Dim res As Double = 0.0

        If impuestoIncluido Then
            res = base - base / (1.0 + tipoImpuesto / 100.0)
        Else
            res = base * (tipoImpuesto / 100.0)
        End If

        ' The result is rounded to four decimals, with halves rounded away from zero.
        res = Math.Round(res, 4, MidpointRounding.AwayFromZero)

        Return res

    End Function


#Region "IMPRIMIR DOCUMENTOS TEXTO"

    ''' <summary>
    ''' ImprimirTxtDocumento. Imprime el texto plano del documento
    ''' </summary>

    Friend Sub ImprimirTxtDocumento(nom_impresora As String, cantidad_copias As Integer, archivo_impresora As String, parametro_id1 As Integer, titulo_ticket As String, empresa As String, datos_adicionales As String, imagen_logotipo As Image)

        Dim es_administrador As Boolean = EsUsuarioAdministrador()

        Dim modo_impresion As Integer = ObtenerModoImpresion()

        If nom_impresora.Length > 0 Then

            If modo_impresion = 1 Then

            ElseIf modo_impresion = 2 Then

                Dim paso_texto As String

                ' The ticket text is the base text plus the completed part, both built from the
                ' same id, copy count and title.
                paso_texto = ObtenerTextoTicket(cantidad_copias, parametro_id1, c_diferencia, titulo_ticket)

                paso_texto += CompletarTextoTicket(cantidad_copias, parametro_id1, c_diferencia, titulo_ticket, empresa, datos_adicionales)

                ' Non-administrators get one trailing line break, and factura tickets get a second
                ' one.
                If es_administrador = False Then

                    paso_texto += vbCrLf

                    If LCase(titulo_ticket) = "factura" Then
                        paso_texto += vbCrLf
                    End If

                End If

                If nom_impresora.Length > 0 Then

                    ' The logo is cleared, so mode 2 prints text only.
                    imagen_logotipo = Nothing

                    ImprimirTexto(paso_texto, nom_impresora, archivo_impresora, es_administrador, parametro_id1, imagen_logotipo, 0)

                    ' A cut is sent only when a printer file is given.
                    If archivo_impresora.Length > 0 Then

                        CortarTicket(nom_impresora, archivo_impresora, "")

                    End If

                Else

                    Dim frmTemporal As New frmTicketPantalla(paso_texto)
                    frmTemporal.ShowDialog()

                End If

            ElseIf modo_impresion = 3 Then

                ' ImprimirTextoPD and its PrintPage handler take no parameters, so the arguments
                ' are kept in fields until printing ends.
                serie2 = CStr(parametro_id1)
                tipo = nom_impresora
                id_tbl = cantidad_copias
                f_emision = titulo_ticket
                nif = empresa
                iban = datos_adicionales
                imagenQR = imagen_logotipo
                ubicacion = archivo_impresora

                ImprimirTextoPD()

                If archivo_impresora.Length > 0 Then

                    CortarTicket(nom_impresora, archivo_impresora, "")

                End If

            End If

        Else

            ' Without a printer name, the same text is built and shown on screen in a modal form
            ' instead of being printed.
            Dim paso_texto As String

            paso_texto = ObtenerTextoTicket(cantidad_copias, parametro_id1, c_diferencia, titulo_ticket)
            paso_texto += CompletarTextoTicket(cantidad_copias, parametro_id1, c_diferencia, titulo_ticket, empresa, datos_adicionales)

            If es_administrador = False Then

                paso_texto += vbCrLf

                If LCase(titulo_ticket) = "factura" Then
                    paso_texto += vbCrLf
                End If

            End If

            Dim frmTemporal As New frmTicketPantalla(paso_texto)
            frmTemporal.ShowDialog()

        End If

        Exit Sub

    End Sub

#End Region

    ''' <summary>
    ''' PrintDocument. Imprime el texto plano del documento
    ''' </summary>

    Public Sub ImprimirTextoPD()

        ' tipo must already hold a printer name, which mode 3 of ImprimirTxtDocumento sets before
        ' calling.
        If tipo.Length > 0 Then

            ' Printers whose name contains deski in any letter case are skipped, with no print and
            ' no message.
            If Not LCase(tipo).Contains("deski") Then

                Dim pd As New PrintDocument()
                pd.PrinterSettings.PrinterName = tipo
                ' StandardPrintController prints without the progress dialog that the default
                ' controller shows.
                pd.PrintController = New StandardPrintController()
                Dim bandeja As New PaperSource()
                bandeja.SourceName = "Printer"
                bandeja.RawKind = 276
                pd.DefaultPageSettings.PaperSource = bandeja
                AddHandler pd.PrintPage, AddressOf pd_imprimirEtiquetaA
                ' Print raises PrintPage for each page, handled by pd_imprimirEtiquetaA. It
                ' returns when the job is spooled, so Dispose runs afterwards.
                pd.Print()
                pd.Dispose()

            End If

        Else

            MsgBox("El nombre de la impresora no  puede estar vacío.", MsgBoxStyle.Information)

        End If

        Exit Sub

    End Sub

End Class
