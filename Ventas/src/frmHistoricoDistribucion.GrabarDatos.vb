' Stores a text payload for the record identified by idVenta in the local history-distribution
' table, keyed by a process label derived from accion. It first deletes any earlier rows for that
' id and label, then inserts the text as numbered 200-character pieces. The print button opens a
' reprint form, except for a delete action, which builds a report object instead.
Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades1
Imports Impresion = ImpresionVentas

Partial Public Class frmHistoricoDistribucion
    Inherits System.Windows.Forms.Form

    Dim cBDVentas As ConexionBD.ConexionBD
    Dim oUtilidades As Utilidades.Utilidades1

    ''' <summary>
    ''' Read by GrabarDatos to choose the process label and by cmdImprimir_Click to choose the print
    ''' path.
    ''' </summary>
    Dim accion As String

#Disable Warning IDE0044 ' Agregar modificador de solo lectura
    Friend idVenta As Long
#Enable Warning IDE0044 ' Agregar modificador de solo lectura

    Private Sub GrabarDatos(ByVal Datos As String)
        Dim accionComp As String = ""
        Select Case accion
            Case c_Nuevo
                accionComp = "nuevo_registro"

            Case c_Modificar
                accionComp = "modificar_registro"

            Case c_Eliminar
                accionComp = "eliminar_registro"

            Case Else
                accionComp = "recuperar_registro"

        End Select

        Dim Texto As String = Datos
        Dim nMax As Integer = 200
        Dim n As Integer = 0
        Dim it As Integer = 0
        Dim nBucles As Integer = 0

        ' The delete runs before the inserts, so saving again replaces the pieces stored for this
        ' id and label instead of adding to them.
        n = cBDVentas.Delete_BD_Local(nameTablaHistoricoDistrib, "id_presupuesto='" & idVenta & "' and proceso='" & accionComp & "'")

        ' Text of length 0 or 1 inserts nothing, so after the delete no rows remain for this
        ' label.
        If Texto.Length > 1 Then
            If Len(Texto) > 0 Then
                ' This rounds the piece count up: 450 characters gives 450 \ 200 + 1 = 3 pieces,
                ' while 400 gives exactly 2.
                If (Len(Texto) Mod nMax) > 0 Then
                    nBucles = Val(Len(Texto) \ nMax + 1)
                Else
                    nBucles = Val(Len(Texto) / nMax)
                End If
                it = nBucles - 1
                For k = 0 To it
                    Dim Dato As String = ""
                    Dim lista As String = ""
                    ' Mid is 1-based, so piece k starts at 200*k+1; spaces at piece edges are kept.
                    Dato = Mid(Texto, nMax * k + 1, nMax)
                    lista = "'" & idVenta & "'"
                    lista = lista & ",'" & accionComp & "'"
                    ' Pieces are numbered from 1 in text order.
                    lista = lista & ",'" & k + 1 & "'"
                    ' Single quotes are doubled so the piece stays inside its SQL string literal.
                    lista = lista & ",'" & Replace(Dato, "'", "''") & "'"
                    n = cBDVentas.Insert_BD_Local(nameTablaHistoricoDistrib, lista, "")
                Next
            End If
        End If
    End Sub

    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click
        If accion <> c_Eliminar Then
            Dim f As Impresion.frmReimpresion = Impresion.frmReimpresion.Instance(cBDVentas, oUtilidades, idVenta, oUtilidades.disco_num & oUtilidades.proc)
            f.Show()
        Else
            Dim f As New Impresion.MostrarReport(cBDVentas, accion, idVenta, "", Usuario)
        End If
    End Sub

End Class
