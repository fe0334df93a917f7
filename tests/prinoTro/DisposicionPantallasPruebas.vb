''' <summary>
''' Las pantallas cuyo diseñador toma su disposición del .resx (028 y 034: registro y activación de la licencia;
''' 046: permisos de los empleados): cada control principal dentro de su marco y del formulario, sin tapar a
''' otro, con su texto.
''' </summary>
Public Class DisposicionPantallasPruebas

    ''' <summary>Cada control dentro de su marco hasta el formulario, sin tapar a otro de la lista del mismo marco, con texto si es botón o etiqueta.</summary>
    Private Shared Sub Dispuestos(f As Form, ParamArray nombres() As String)
        Dim controles As List(Of Control) = nombres.Select(Function(n) Ctl(Of Control)(f, n)).ToList()
        For Each c As Control In controles
            Dim hijo As Control = c
            While hijo IsNot f
                Assert.True(hijo.Parent.ClientRectangle.Contains(hijo.Bounds), hijo.Name & " se sale de " & hijo.Parent.Name)
                hijo = hijo.Parent
            End While
            If TypeOf c Is ButtonBase OrElse TypeOf c Is Label Then Assert.NotEqual("", c.Text)
            For Each otro As Control In controles
                If otro IsNot c AndAlso otro.Parent Is c.Parent Then Assert.False(otro.Bounds.IntersectsWith(c.Bounds), c.Name & " tapa a " & otro.Name)
            Next
        Next
    End Sub

    Private Shared Function Largos(f As Form) As Integer()
        Return Enumerable.Range(1, 5).Select(Function(i) Ctl(Of TextBox)(f, "txt" & i).MaxLength).ToArray()
    End Function

    ''' <summary>
    ''' Se construyen como las abren sus llamadores; su Load se detiene en la consulta del registro del equipo,
    ''' cuyo texto está oculto (vacío aquí), así que se miran construidas.
    ''' </summary>
    <Fact>
    Public Sub RegistroYActivacionDeLaLicenciaQuedanDispuestos()
        Using bd As New BaseDatosPrueba()
            Dim serie() As String = {"txt1", "txt2", "txt3", "txt4", "txt5", "cmdRegistrar"}
            Using f As New prinoTro.frm_Registro(bd.Conexion, "D1", "P1")
                Dispuestos(f, "fr_cabecera", "frHijo", "fr_botones", "lblTitulo", "Label3", "Label7", "Panel1", "cmdSolicitar", "cmdAyuda", "cmd_Salir")
                Dispuestos(f, serie)
                ' Las longitudes que cmdRegistrar exige a cada parte del número.
                Assert.Equal({4, 5, 5, 5, 6}, Largos(f))
                Assert.Contains("§", Ctl(Of Label)(f, "Label4").Text)
            End Using
            Using f As New Panel1.frm_Registro(bd.Conexion, "D1", "P1", "")
                Dispuestos(f, "fr_cabecera", "frHijo", "fr_botones", "lblTitulo", "Label3", "Label7", "Panel1", "cmdSolicitar", "cmdAyuda", "cmd_Salir")
                Dispuestos(f, serie)
                Assert.Equal({4, 4, 4, 4, 4}, Largos(f))
                Assert.Contains("$fecha$", Ctl(Of Label)(f, "Label4").Text)
            End Using
            Using f As New prinoTro.frm_RegistroAZ(bd.Conexion, "D1", "P1", "", True)
                Dispuestos(f, "fr_cabecera", "frHijo", "fr_botones", "lblTitulo", "Label3", "cmdSolicitar", "Button2", "frInsertarRegistro", "cmdCondiciones", "cmd_Salir")
                Dispuestos(f, serie)
                Assert.Contains("01/01/2011", Ctl(Of Label)(f, "Label4").Text)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Abre con la cabecera y los botones a la vista (el selector de empleados y el árbol los oculta un valor
    ''' oculto al cargar), y el cambio de contraseña se muestra dentro del formulario.
    ''' </summary>
    <Fact>
    Public Sub PermisosAbreDispuestoYMuestraElCambioDeContraseña()
        Using bd As New BaseDatosPrueba()
            Using f As NivelesAcceso.frmPermisos = NivelesAcceso.frmPermisos.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0),
                                                                                       New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "", ""))
                f.Show()
                Dim visibles() As String = {"fr_cabecera", "lblTitulo", "fr_botones", "cmdCambiarContraseña", "Button2", "cmd_Salir"}
                Dispuestos(f, visibles)
                Ctl(Of Button)(f, "cmdCambiarContraseña").PerformClick()
                Dim cambio() As String = {"frCambioContraseñas", "Label5", "txtAntigua", "txtNueva", "txtConfirmacion", "cmdAceptar", "cmdCancelar"}
                Dispuestos(f, cambio)
                Assert.True(visibles.Concat(cambio).All(Function(n) Ctl(Of Control)(f, n).Visible))
                f.Close()
            End Using
        End Using
    End Sub
End Class
