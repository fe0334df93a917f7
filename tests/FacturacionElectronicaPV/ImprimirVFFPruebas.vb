Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Runtime.Serialization
Imports FacturacionElectronicaPV

''' <summary>The ticket printer of 004 (ImprimirVF_F): its page handlers, drawn on a bitmap instead of a printer.</summary>
Public Class ImprimirVFFPruebas

    ''' <summary>Runs the printer's page handlers, in the order the print routine adds them, on one bitmap page.</summary>
    Private Shared Sub DibujarPagina(impresora As ImprimirVF_F, ParamArray manejadores As String())
        Using hoja As New Bitmap(300, 600), g As Graphics = Graphics.FromImage(hoja)
            Dim pagina As New PrintPageEventArgs(g, New Rectangle(0, 0, 280, 580), New Rectangle(0, 0, 300, 600), New PageSettings())
            For Each manejador In manejadores
                GetType(ImprimirVF_F).GetMethod(manejador, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(impresora, {impresora, pagina})
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ElTicketSinLogoSeImprimeSoloConSuTexto()
        ' Its constructor reads the printer set-up, not needed to draw a page.
        Dim impresora = DirectCast(FormatterServices.GetUninitializedObject(GetType(ImprimirVF_F)), ImprimirVF_F)
        GetType(ImprimirVF_F).GetField("ticket", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(impresora, "TICKET 1")
        ' No logo: the print routine was handed no image.
        DibujarPagina(impresora, "PrintImage", "PrintDocument1_PrintPage")
    End Sub

End Class
