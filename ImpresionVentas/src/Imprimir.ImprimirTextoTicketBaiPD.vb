Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Text
Imports FacturacionElectronicaPV

Partial Public Class Imprimir

    'VAR IMPRIMIR TICKET BAI
    Sub ImprimirTextoTicketBaiPD()
        ' ImpresoraPD must be set before calling, because its Length is read directly.
        If (ImpresoraPD.Length > Lookups.NumericConstants.GetValue(24800)) Then

            ' The match is turned into 1 or 0 and compared with a looked-up constant, so printing
            ' happens only when that constant agrees.
            If (If(LCase(ImpresoraPD).Contains(Lookups.StringTable.GetString(25334)), 1, 0) = Lookups.NumericConstants.GetValue(24804)) Then

                Dim pd As New System.Drawing.Printing.PrintDocument()
                'Imprimimos en la impresora que nos pasaron por parametro
                pd.PrinterSettings.PrinterName = ImpresoraPD
                ' StandardPrintController prints without the progress dialog.
                pd.PrintController = New StandardPrintController()
                'Seleccionamos el lector del papel
                Dim ps As New PaperSource
                ps.SourceName = Lookups.StringTable.GetString(44870)
                'Seleccionamos la bandeja
                ps.RawKind = Lookups.NumericConstants.GetValue(24808)
                pd.DefaultPageSettings.PaperSource = ps
                'Inserta el texto en la cola de impresión
                AddHandler pd.PrintPage, AddressOf pd_PrintTicketBaiPD
                pd.Print()

            End If
        Else
            MsgBox(Lookups.StringTable.GetString(44903), CType(Lookups.NumericConstants.GetValue(24812), MsgBoxStyle), Lookups.MessageTitles.Title)

        End If

    End Sub


End Class
