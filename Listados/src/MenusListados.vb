''' <summary>
''' What every report menu does the same way: the employee's permission for a button, the wait
''' window while a listing is made, and the report window with the listing's rows.
''' </summary>
Friend Module MenusListados

    ''' <summary>Allowed unless the employee's restrictions hold this button of this form (a notice is shown then).</summary>
    Friend Function BotonPermitido(ByVal permisos As PermisosEmpleado.PermisosEmpleado, ByVal formulario As String, ByVal nombreBoton As String, ByVal accesoTotal As Boolean) As Boolean
        If permisos IsNot Nothing AndAlso permisos.ListaRestricciones IsNot Nothing Then
            If permisos.ListaRestricciones.Contains(New PermisosEmpleado.Permisos(715, formulario, nombreBoton)) Then
                Dim aviso As New Avisos.frmPermisoDenegado(accesoTotal)
                aviso.ShowDialog()
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>Shows a wait window (mostrar) or closes the one shown.</summary>
    Friend Sub Espera(ByRef ventana As Global.Utilidades.frmEspera, ByVal mostrar As Boolean)
        If mostrar Then
            ventana = New Global.Utilidades.frmEspera()
            ventana.Show()
        ElseIf ventana IsNot Nothing Then
            ventana.Cerrar()
            ventana = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Opens the report window with the listing's rows; False when the listing found nothing. The
    ''' printer is used only when one is named.
    ''' </summary>
    Friend Function AbrirInforme(ByVal lista As GenerarListado, ByVal nombreListado As String, ByVal impresora As String) As Boolean
        If lista Is Nothing OrElse lista.listaResultado.Count = 0 Then Return False
        Dim frm As New frmGrafico_Nube
        frm.tabla = lista.listaResultado
        frm.ReportViewer1.LocalReport.ReportEmbeddedResource = nombreListado
        If impresora.Length > 0 Then frm.ReportViewer1.PrinterSettings.PrinterName = impresora
        frm.Show()
        Return True
    End Function

End Module
