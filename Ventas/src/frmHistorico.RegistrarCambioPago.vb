' Handles three actions on a sale document in the history form: logging a payment change, opening
' modification, and opening a related web page. Shared fields carry the state for all three: the
' database connection c8c325b12392febcfa2a4701dd2b933cf, the document type
' c7bc727e056e11863bcce890bb750c09a ("F", "D" or "B"), its id c81ac72974ef216ffe981001bd94ebea9,
' and flags that choose branches. RegistrarCambioPago reads the current record, copies it into
' Movimientos, and then records a sale movement through Principal.
Partial Public Class frmHistorico
    Inherits System.Windows.Forms.Form

    Dim c8c325b12392febcfa2a4701dd2b933cf As ConexionBD.ConexionBD
    Dim c977c2c1fdd746ee3efecac75a3da0dd3 As Utilidades.Utilidades1
    Dim c2a2fb19216e381a3f09583d8cdaf04c5 As Boolean
    Dim c7bc727e056e11863bcce890bb750c09a As String
    Dim cb1bb928e16fb8c1ebbbf485df3fc393d As Boolean
    ''' <summary>
    ''' Friend rather than Dim, so other code in the assembly can set or read the document id that
    ''' the query and frmModificar both use.
    ''' </summary>
    Friend c81ac72974ef216ffe981001bd94ebea9 As Long
    Dim ca965fa9adcb63d40c301051862afaeb2 As Boolean

    ''' <summary>
    ''' Returns False only when an exception is thrown. If the query finds no row, nothing is
    ''' written and it still returns True.
    ''' </summary>
    Private Function RegistrarCambioPago(ByVal idFactura As Long) As Boolean
        Dim b As Boolean = True
        Try
            Dim lector As DataTableReader
            Dim d As String = "" & CStr(c81ac72974ef216ffe981001bd94ebea9)
            ' The tienda value is appended only inside this block. For example, idCliente 0 with
            ' tienda 4 leaves d holding just the document id.
            If c8c325b12392febcfa2a4701dd2b933cf.idCliente > 0 Then
                d = d & "" & CStr(c8c325b12392febcfa2a4701dd2b933cf.idCliente)
                If c8c325b12392febcfa2a4701dd2b933cf.tienda > 0 Then d = d & "" & CStr(c8c325b12392febcfa2a4701dd2b933cf.tienda)
            End If
            lector = c8c325b12392febcfa2a4701dd2b933cf.ConsultaBD_DataTableReader(d)
            ' Only the first row returned is used. Every later field read comes from that same
            ' row.
            If lector.Read Then
                Dim consulta As String = "INSERT INTO Movimientos (idFactura,Fecha,Comentario,Usuario," & CStr(idFactura) & ""
                consulta = consulta & "" & TextoSQL(lector("")) & ""
                consulta = consulta & "" & TextoSQL(lector("")) & ""
                consulta = consulta & "" & TextoSQL(lector("")) & ""
                consulta = consulta & "" & TextoSQL(lector("")) & ""
                consulta = consulta & "" & TextoSQL(lector("")) & ""
                consulta = consulta & "" & TextoSQL(lector("")) & ""
                consulta = consulta & "" & TextoSQL(lector("")) & ""
                consulta = consulta & "" & TextoSQL(lector("")) & ""
                consulta = consulta & "" & TextoSQL(lector("")) & ""
                consulta &= ""
                consulta = consulta & "" & TextoSQL(lector("")) & ""
                consulta = consulta & "" & TextoSQL(lector("")) & ""
                consulta = consulta & "" & TextoSQL(lector("")) & ""
                consulta = consulta & "" & TextoSQL(lector("")) & ""
                consulta &= ""
                ' The current worker from Principal is the last value, so every movement row is
                ' tied to whoever is logged in.
                consulta = consulta & "" & CStr(Principal.idTrabajador) & ""
                ' The local insert must run before GuardarMovimientoVenta, which reads lector
                ' again and passes a fixed description of the payment change.
                c8c325b12392febcfa2a4701dd2b933cf.Insert_BD_Local("", consulta, "")
                Principal.GuardarMovimientoVenta(c8c325b12392febcfa2a4701dd2b933cf, c7bc727e056e11863bcce890bb750c09a, idFactura, CStr(lector("")), 0, "Cambios en el importe del pago.", CLng(lector("")), CDbl(lector("")), 0, 0)
            End If
        Catch ex As Exception
            b = False
        End Try
        Return b
    End Function

    Private Sub bModificar_Click(sender As Object, e As EventArgs)
        ' When this flag is set, the button just confirms and closes the form with OK.
        If c2a2fb19216e381a3f09583d8cdaf04c5 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            Dim puedeModificar As Boolean = True
            ' "F" and "D" may be modified, and so may any other type. Only "B" is blocked, with an
            ' information message whose text depends on ca965fa9adcb63d40c301051862afaeb2.
            If c7bc727e056e11863bcce890bb750c09a = "F" Or c7bc727e056e11863bcce890bb750c09a = "D" Then
            ElseIf c7bc727e056e11863bcce890bb750c09a = "B" Then
                puedeModificar = False
                Dim mensaje As String = ""
                If ca965fa9adcb63d40c301051862afaeb2 Then mensaje = ""
                Dim respuesta As MsgBoxResult = MsgBox(mensaje, MsgBoxStyle.Information, "")
            End If
            If puedeModificar Then
                ' The date is parsed from the label text with CDate, so the label must hold a
                ' valid date.
                Dim form As New frmModificar(c8c325b12392febcfa2a4701dd2b933cf, c977c2c1fdd746ee3efecac75a3da0dd3, c7bc727e056e11863bcce890bb750c09a, c81ac72974ef216ffe981001bd94ebea9, CDate(Me.lblFecha.Text), Me.lblCliente.Text, Nothing)
                If form.ShowDialog() <> System.Windows.Forms.DialogResult.None Then
                    ' A modification reloads the history through
                    ' cc332e0e87889a31736853f4086b3ba0c. Otherwise, a request for movements opens
                    ' them instead.
                    If form.HaModificado Then
                        Me.cc332e0e87889a31736853f4086b3ba0c(True, False)
                    ElseIf form.AbreMovimientos Then
                        Me.cc15b3258a6474002287922a0ada9f212()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub bImprimir_Click(sender As Object, e As EventArgs)
        ' Each document type opens a different web page with the system's default handler. Types
        ' other than "D", "F" and "B" do nothing.
        If c7bc727e056e11863bcce890bb750c09a = "D" Then
            Dim proceso As System.Diagnostics.Process = System.Diagnostics.Process.Start("https://www.tienda-online.example/devoluciones/default.asp")
        ElseIf c7bc727e056e11863bcce890bb750c09a = "F" Then
            Dim proceso As System.Diagnostics.Process = System.Diagnostics.Process.Start("https://www.tienda-online.example/facturacion/pedidos/default.asp")
        ElseIf c7bc727e056e11863bcce890bb750c09a = "B" Then
            ' For "B", this flag chooses between the two modified-invoice pages.
            If cb1bb928e16fb8c1ebbbf485df3fc393d Then
                Dim proceso As System.Diagnostics.Process = System.Diagnostics.Process.Start("https://www.tienda-online.example/facturacion/B2B/Factura_Modificada/default.asp")
            Else
                System.Diagnostics.Process.Start("https://www.tienda-online.example/facturacion/B2C/Factura_Modificada/default.asp")
            End If
        End If
    End Sub
End Class
