' Loads the lines of one order into gridDetalles and handles Enter in that grid.
' cargarGridDistribucion joins the order view with its unit valuations, picks one verification
' column according to tipo, and hands each row to agregarLineaGrid before showing the save button.
' conn, tipo and idPedido must be set before loading. The KeyPress handler moves the cursor from
' the Uds column to the next visible cell.
Imports ConexionBD
Imports Utilidades
Imports System.Math
Imports PanelTactil
Imports PermisosEmpleado
Imports EnvioMensajes

Partial Public Class frmCrearOTDistribucion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the query and supplies idCliente and tienda, which decide whether the query is filtered
    ''' further.
    ''' </summary>
    Private conn As ConexionBD.ConexionBD
    Private tipo As String
    ''' <summary>
    ''' Concatenated into the WHERE clause.
    ''' </summary>
    Private idPedido As Long

    Private Sub cargarGridDistribucion()
        Dim idVerificado As String = ""
        Dim prevenir As String = ""
        ' Each role reads its own verification column: for example, "administrador" selects
        ' vcp.idVerificado3.
        If tipo = "clientes" Then
            idVerificado = "vcp.idVerificado2"
        ElseIf tipo = "comerciales" Then
            idVerificado = "vcp.idVerificado"
        ElseIf tipo = "administrador" Then
            idVerificado = "vcp.idVerificado3"
        ElseIf tipo = "trabajador" Then
            idVerificado = "vcp.idVerificado4"
        ElseIf tipo = "todos" Then
            idVerificado = "vcp.idVerificado5"
        End If

        ' The nested LEFT JOINs keep articles that have no unit valuation, so their uds comes back
        ' null and is later turned into 0.
        Dim strSQL As String = "SELECT uva.uds, vcp.idArticulo, vcp.idConcepto, vcp.refArticulo, vcp.descripcion, vcp.pvpOrdenador," & vbCrLf _
                        & " vcp.precio, vcp.precioSinDto, vcp.descuento, vcp.PVPCK, vcp.dtoEuros, vcp.pvpCompuesto, vcp.PVP, vcp.IVA," & vbCrLf _
                        & " vcp.ivaviejo, vcp.cambioIva, vcp.cambioIva, vcp.dtoCliente, " & idVerificado & vbCrLf _
                        & " FROM (vistaClientesParticular vcp" & vbCrLf _
                        & " LEFT JOIN (Uds_Val_Art uva" & vbCrLf _
                        & "	 LEFT JOIN (uds_val uv" & vbCrLf _
                        & "		 LEFT JOIN uds u" & vbCrLf _
                        & "		 ON uv.idUds = u.idUds)" & vbCrLf _
                        & " ON uva.id_Uds_Val = uv.id_Uds_Val) " & vbCrLf _
                        & "	ON vcp.idArticulo = uva.idArticulo AND vcp.idConcepto = uva.idConcepto)" & vbCrLf _
                        & "WHERE vcp.idPedido = " & Me.idPedido

        If tipo = "comerciales" Then
            strSQL = "" & Me.idPedido
        End If

        ' tienda is considered only when idCliente is positive.
        If conn.idCliente > 0 Then
            strSQL = strSQL & "" & idVerificado & "" & conn.idCliente
            If conn.tienda > 0 Then
                strSQL = strSQL & "" & idVerificado & "" & conn.tienda
            End If
        End If

        Dim dtr As DataTableReader = conn.ConsultaBD_DataTableReader(strSQL)
        ' Clearing first lets a reload replace the rows instead of adding to them.
        gridDetalles.Rows.Clear()

        While dtr.Read = True
            Dim idVerif As Long = 0
            ' These defaults stay in place when the row is not "comerciales" or the column is
            ' null.
            Dim fechaVerif As Date = #12:00:00 AM#
            If tipo = "comerciales" Then
                If IsDBNull(dtr.Item("vcp.idVerificado")) = False Then idVerif = CLng(dtr.Item("vcp.idVerificado"))
                If IsDBNull(dtr.Item("vcp.fechaVerificado")) = False Then fechaVerif = CDate(dtr.Item("vcp.fechaVerificado"))
            End If

            ' Only descripcion and Uds are checked for null; the other columns are cast directly,
            ' so a null in any of them raises an InvalidCastException.
            agregarLineaGrid(CLng(dtr.Item("vcp.idConcepto")),
                             CStr(IIf(IsDBNull(dtr.Item("vcp.descripcion")), "", dtr.Item("vcp.descripcion"))),
                             CStr(dtr.Item("vcp.refArticulo")),
                             CDbl(IIf(IsDBNull(dtr.Item("Uds")), 0, dtr.Item("Uds"))),
                             CDbl(dtr.Item("vcp.precio")), CDbl(dtr.Item("vcp.precioSinDto")), CDbl(dtr.Item("vcp.descuento")), CDbl(dtr.Item("vcp.dtoCliente")),
                             CInt(dtr.Item("vcp.PVPCK")), CStr(dtr.Item("vcp.pvpCompuesto")),
                             CInt(dtr.Item("vcp.iva")), False,
                             CLng(IIf(Me.tipo = "comerciales", idVerif, 0)),
                             CDate(IIf(Me.tipo = "comerciales", fechaVerif, #12:00:00 AM#))
                             )
        End While

        ' The save button appears only after the grid has been filled.
        Me.cmdGuardar.Visible = True
    End Sub

    Private Sub gridDetalles_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridDetalles.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            If Me.gridDetalles.CurrentCell.ColumnIndex = Me.gridDetalles.Columns("Uds").Index Then
                Dim i As Integer = 1
                ' Skips hidden columns. For example, if Uds is column 3, column 4 is hidden and
                ' column 5 is visible, i ends at 2 and the cursor lands on column 5. A visible
                ' column must exist to the right.
                While Me.gridDetalles.CurrentRow.Cells(Me.gridDetalles.CurrentCell.ColumnIndex + i).Visible = False
                    i = i + 1
                End While
                Me.gridDetalles.CurrentCell = Me.gridDetalles.CurrentRow.Cells(Me.gridDetalles.CurrentCell.ColumnIndex + i)
                Me.gridDetalles.Focus()
            End If
        End If
    End Sub

End Class
