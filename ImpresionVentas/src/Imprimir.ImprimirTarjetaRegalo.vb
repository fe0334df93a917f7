' Prints a gift card number, either through a .NET PrintDocument in text mode or as text from
' CrearTarjetaRegalo sent to a printer or a screen dialog. In text mode the arguments are handed
' over through the class's PD fields, so they must be assigned before ImprimirTextoTarjetaRegaloPD
' runs; the paper cut is sent after it returns.
Imports System.Drawing.Printing
Imports ConexionBD

Partial Public Class Imprimir


#Region "Tarjeta de regalo"
    Public Sub ImprimirTarjetaRegalo(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numTarjetaRegalo As Long, ByVal secuenciaCorte As String, ByVal puerto As String)

        ImpCodBarras()
        Dim modoImpresion As Integer = ObtenerModoImpresion()

        If modoImpresion = ModosImpresion.Texto Then
            ImpresoraPD = impresora
            numCaracteresPD = numCaracteres
            NumVentaPD = numTarjetaRegalo
            SecuenciaCortePD = secuenciaCorte
            ImprimirTextoTarjetaRegaloPD()

            ' The cut is sent only after printing finishes, and only when a cut sequence was
            ' given; an empty sequence skips it.
            If secuenciaCorte.Length > 0 Then
                CortarTicket(impresora, secuenciaCorte, "")
            End If

        Else
            Dim texto = CrearTarjetaRegalo(numCaracteres, numTarjetaRegalo)

            ' Printer names containing "epson" in any letter case get one extra line feed at the
            ' end of the text.
            If LCase(impresora).Contains("epson") Then
                texto = texto & vbLf
            End If

            ' An empty printer name shows the card in a screen dialog instead of printing it.
            If impresora.Length > 0 Then
                imprimirTexto(texto, impresora, secuenciaCorte, 0, numTarjetaRegalo, Nothing, 0)
            Else
                Dim frm As New frmTicketPantalla(texto, numTarjetaRegalo, Color.FromArgb(4, 7, 58))
                frm.ShowDialog()
            End If
        End If

    End Sub

    'Imprime directamente en la impresora inidicada, usando el proceso dentro de .NET
    Private Sub ImprimirTextoTarjetaRegaloPD()

        If ImpresoraPD.Length > 0 Then
            ' Only names containing "epson" are printed here; any other non-empty name prints
            ' nothing and shows no message.
            If LCase(ImpresoraPD).Contains("epson") = True Then

                Using pd As New PrintDocument()

                pd.PrinterSettings.PrinterName = ImpresoraPD 'El nombre de la impresora
                ' StandardPrintController prints without showing a progress dialog.
                pd.PrintController = New StandardPrintController
                Dim SOURCE_FORMITEM As New PaperSource()
                SOURCE_FORMITEM.SourceName = "papel"
                SOURCE_FORMITEM.RawKind = PaperSourceKind.Custom
                pd.DefaultPageSettings.PaperSource = SOURCE_FORMITEM

                'Definimos su evento PrintPage
                AddHandler pd.PrintPage, AddressOf pd_PrintTarjetatRegaloPD

                'Mandamos a imprimir
                pd.Print()
                End Using

            End If
        Else
            MsgBox("No hay ninguna impresora instalada en el equipo", MsgBoxStyle.Critical, NOMBRE_PROGRAMA)
        End If

    End Sub
#End Region
End Class
