''' <summary>029: the incidents screen (Incidencias.frmPrincipal) as the settings screen opens it, and its notify screen.</summary>
Public Class IncidenciasPruebas

    ' Saving an incident takes the next number of constantes (and moves the counter on: Update_BD_Local
    ' with a plain SET list), then the notify screen opens: the employee picked there is written as the
    ' incident's operator (the same).
    <Fact>
    Public Sub GuardarUnaIncidenciaLaNumeraYAvisarApuntaAlEmpleado()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO constantes (nextIncidencia) VALUES (41)")
            bd.Ejecutar("INSERT INTO EMPLEADOS (CODIGO, NOMBRE, APELLIDOS, EMAIL, ACTIVO) VALUES (3, 'Luis', 'Gil', '', -1)")
            Dim f = Incidencias.frmPrincipal.Instance(Conexion(bd), Util(bd))
            ' The screen's Load stops on SQL that is empty in the first commit (RevisarProceso), after its
            ' first step: the employees that can be notified. That step is run here as Load runs it.
            Invocar(f, "CargarListaEmpleados")
            Try
                Using dialogos As New CierreDialogos()
                    dialogos.Al(Of Incidencias.frmNotificar)(
                        Sub(n)
                            Dim ficha = Descendientes(Ctl(Of Control)(n, "panelEmpleadosIncidencia")).OfType(Of PanelTactil.ObjetoPanel)().First()
                            CierreDialogos.Pulsar(Ctl(Of Button)(ficha, "cmdBoton"))
                            Ctl(Of Button)(n, "cmdNotificarIncidencia").PerformClick()
                        End Sub)
                    Ctl(Of TextBox)(f, "txtDescripcion").Text = "Impresora sin papel"
                    CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdGuardar"))
                End Using
            Finally
                f.Close()
            End Try
            Assert.Equal(42, CInt(bd.Valor("SELECT nextIncidencia FROM constantes")))
            Assert.Equal("Impresora sin papel", bd.Valor("SELECT INCIDENCIA FROM INCIDENCIAS WHERE ID = 41"))
            Assert.Equal("3", bd.Valor("SELECT OPERARIO_EMAIL FROM INCIDENCIAS WHERE ID = 41"))
        End Using
    End Sub
End Class
