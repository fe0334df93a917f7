''' <summary>
''' What the various-reports menu uses and no file holds: the helpers its report buttons call and the
''' handler of its FormClosing.
''' </summary>
Partial Public Class frmListadosVarios

    ''' <summary>The product name filter of the product listings: all products.</summary>
    Private ReadOnly FiltroArticulos As String = ""

    ''' <summary>
    ''' The set-up's look at the saving buttons' configuration: this version of the menu has no
    ''' saving buttons, so there is nothing to set.
    ''' </summary>
    Private Sub setConfiguracionBotonesGuardar()
    End Sub

    ''' <summary>This version of the menu has no calendar, so there are no calendar images to load.</summary>
    Private Sub cargarImageListCalendario()
    End Sub

    ''' <summary>Allowed unless the employee's restrictions hold this button of this form (a notice is shown then).</summary>
    Private Function EsCuentasPro(ByVal nombreBoton As String) As Boolean
        Return BotonPermitido(_empAcceso, Me.Name, nombreBoton, esSTOKCenter)
    End Function
    Private Function validarString(ByVal nombreBoton As String) As Boolean
        Return EsCuentasPro(nombreBoton)
    End Function

    Private Sub Cargando(ByVal mostrar As Boolean)
        Espera(_frEspera, mostrar)
    End Sub
    Private Sub habilitarCuadroProgreso(ByVal mostrar As Boolean)
        Cargando(mostrar)
    End Sub

    ''' <summary>The report window with the listing's rows, or the no-data notice when it found nothing.</summary>
    Private Sub MostrarListado(ByVal lista As GenerarListado, ByVal nombreListado As String, ByVal impresora As String)
        If Not AbrirInforme(lista, nombreListado, impresora) Then
            frNoHayDatos.Visible = True
            tmrNoHayDatos.Enabled = True
        End If
    End Sub
    Private Sub MensajeInformacion(ByVal nombreListado As String, ByVal impresora As String)
        MostrarListado(Genera, nombreListado, impresora)
    End Sub
    Private Sub AvisoAlUsuario(ByVal nombreListado As String, ByVal impresora As String)
        MostrarListado(ListadoVarios, nombreListado, impresora)
    End Sub

    ''' <summary>A closed menu is not handed out again: the next Instance builds a new one.</summary>
    Private Sub frmListadosVarios_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        myFormListadosVarios = Nothing
    End Sub

End Class
