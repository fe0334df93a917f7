Imports System.Management
Imports FacturacionElectronicaPV.ApiClieteFE.Comun
Imports System.Printing
Imports System.Drawing.Printing


Partial Public Class ImprimirVF_T
    Private cdefaul_Printer_name As String

    Sub ImprimirTextoPD()

        If cdefaul_Printer_name.Length > 0 Then

            If LCase(cdefaul_Printer_name).Contains("microsoft") = True Then

            Else
                Dim documento As New PrintDocument
                documento.PrinterSettings.PrinterName = cdefaul_Printer_name
                documento.PrintController = New StandardPrintController
                Dim origenPapel As New PaperSource
                origenPapel.SourceName = ""
                origenPapel.RawKind = 276
                documento.DefaultPageSettings.PaperSource = origenPapel
                AddHandler documento.PrintPage, AddressOf imprimirfra_tiket
                documento.Print()

            End If

        Else
            MsgBox("No se ha configurado ninguna impresora", vbInformation)
        End If

    End Sub

End Class
