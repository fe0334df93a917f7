''' <summary>
''' What the accounting report menu uses and no file holds: the helpers its report buttons call and
''' the handlers of its Load and FormClosing.
''' </summary>
Partial Public Class frmListadosContables

    ''' <summary>Allowed unless the employee's restrictions hold this button of this form (a notice is shown then).</summary>
    Private Function ComprobarPermisos(ByVal nombreBoton As String) As Boolean
        Return BotonPermitido(EmpAcceso, Me.Name, nombreBoton, accesoTotal)
    End Function

    Private Sub MostrarPanelProcesando(ByVal mostrar As Boolean)
        Espera(frmEsp, mostrar)
    End Sub

    ''' <summary>The report window with the listing's rows, or the no-data notice when it found nothing.</summary>
    Private Sub MostrarListado(ByVal nombreListado As String, ByVal impresora As String)
        hayDatos = AbrirInforme(generadorListado, nombreListado, impresora)
        If Not hayDatos Then
            frNoHayDatos.Visible = True
            tmrNoHayDatos.Enabled = True
        End If
    End Sub

    ''' <summary>Section titles in the bar colour and the certificate panel where the stock button is, as in the other report menus.</summary>
    Private Sub frmListadosContables_Load(sender As Object, e As EventArgs) Handles Me.Load
        For Each titulo As Label In {Label1, Label15, Label16, Label24}
            titulo.ForeColor = Color.White
            titulo.BackColor = coloreador.ObtenerColor_Barras
        Next
        Panel5.Top = bt_sto.Top
        Panel5.Left = bt_sto.Left
    End Sub

    ''' <summary>A closed menu is not handed out again: the next Instance builds a new one.</summary>
    Private Sub frmListadosContables_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        instancia = Nothing
        frmInstancia = Nothing
    End Sub

End Class
