Imports System.Reflection
Imports System.Runtime.Serialization

''' <summary>
''' 041: the main menu (Inicio.frmPrincipal) that the start shows: its buttons open the other parts'
''' screens, the employee's restrictions refuse them, and the licence decides which modules open.
''' </summary>
Public Class MenuPrincipalPruebas

    ''' <summary>
    ''' The menu as the start leaves it once loaded: its controls, the machine's utilities and licence code
    ''' (as Load reads them) and the employee. Its constructor and Load also run the licence bookkeeping and
    ''' queries whose SQL is hidden (empty here), so they are not run.
    ''' </summary>
    Private Shared Function Menu(bd As BaseDatosPrueba, Optional empleado As PermisosEmpleado.PermisosEmpleado = Nothing) As Inicio.frmPrincipal
        ' The menu's code reads these shared fields of the licence module, so they are filled by
        ' reflection before the form exists: the test's connection, a ConexionBD over it, and the
        ' codes D1, P1 and K1, from which the promotions table D1K1 in a later test takes its
        ' name.
        Dim m As Type = GetType(Inicio.frmPrincipal).Assembly.GetType("Licensing.StartupModule")
        Dim cb As New ConexionBD.ConexionBD(bd.Conexion, 0, 0)
        m.GetField("Connection").SetValue(Nothing, bd.Conexion)
        m.GetField("Database").SetValue(Nothing, cb)
        m.GetField("ProductCode").SetValue(Nothing, "D1")
        m.GetField("ProcessorId").SetValue(Nothing, "P1")
        m.GetField("ProcessorKey").SetValue(Nothing, "K1")
        ' The form is created without running its own constructor. Form's parameterless
        ' constructor is then invoked on it so the base window is set up, and InitializeComponent
        ' builds the controls, which the button lookups below need.
        Dim f = DirectCast(FormatterServices.GetUninitializedObject(GetType(Inicio.frmPrincipal)), Inicio.frmPrincipal)
        GetType(Form).GetConstructor(Type.EmptyTypes).Invoke(f, Nothing)
        Invocar(f, "InitializeComponent")
        ' The licence code is read from these utilities and stored as a string in the private
        ' field, where Load would put it, so the module buttons judge the licence from this
        ' database.
        Dim util As New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "", "")
        Poner(f, "_utilidades", util)
        Poner(f, "_codigoLicencia", CStr(util.ObtenerTipoLic()))
        ' Restrictions are loaded through the ConexionBD only when an employee is given. Without
        ' one, the field is set to Nothing.
        If empleado IsNot Nothing Then empleado.ObtenerListaRestricciones(cb)
        Poner(f, "_permisosEmpleado", empleado)
        ' Show puts the form on screen, so tests can assert that Visible turns False once the menu
        ' closes or hides itself.
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Sets a private instance field by name. A misspelt name returns no FieldInfo, and SetValue
    ''' then fails with NullReferenceException.
    ''' </summary>
    Private Shared Sub Poner(f As Object, campo As String, valor As Object)
        f.GetType().GetField(campo, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, valor)
    End Sub

    ''' <summary>Clicks the button; returns the windows it opened (modal ones, closed as they open, first).</summary>
    Private Shared Function Pulsar(f As Form, boton As String) As List(Of String)
        ' The open forms are recorded before the click, so the forms the click opened can be told
        ' apart from those already there.
        Dim antes As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim abiertas As New List(Of String)
        Using cierre As New CierreDialogos()
            CierreDialogos.Pulsar(Ctl(Of Control)(f, boton))
            ' DoEvents runs pending window messages, so forms shown during the click are in
            ' OpenForms before the comparison below.
            Application.DoEvents()
            ' Entries in Vistos have the form "TypeName|text", as the StartsWith check on
            ' "frmAvisoCaducidadGrati|" shows. Only the part before the first bar is kept, so
            ' modal windows come first in the list.
            abiertas.AddRange(cierre.Vistos.Select(Function(v) v.Split("|"c)(0)))
        End Using
        ' Each non-modal window opened by the click is added by its class name and closed, so the
        ' next click starts from the same set of open forms.
        For Each nueva As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) Not antes.Contains(x)).ToList()
            abiertas.Add(nueva.GetType().Name)
            nueva.Close()
        Next
        Return abiertas
    End Function

    <Fact>
    Public Sub CadaBotonAbreElFormularioDeSuParte()
        Using bd As New BaseDatosPrueba()
            Using f = Menu(bd)
                ' Each key is a button and each value the form it must open. Pulsar has to return
                ' exactly that form's class Name, so a click that also showed a message would
                ' fail.
                Dim esperados As New Dictionary(Of String, Type) From {
                    {"cmdConfiguracion", GetType(Configuracion.frmPrincipal)},
                    {"cmdListados", GetType(Listados.frmtalleres)},
                    {"cmdAsistencia", GetType(Asistencia.frmPrincipal)},
                    {"bt_controlhorario", GetType(Control_Horario.frmControl_Horario)},
                    {"cmdCorreo", GetType(EnvioEmail.frmOpciones)},
                    {"Button13", GetType(AcercaDe.frmPrincipal)},
                    {"cmdFacturaE", GetType(InicioFactura.Form1)},
                    {"cmdCondicionesUso", GetType(CondicionesUso.frmPrincipalTPV)}}
                For Each par In esperados
                    Assert.Equal({par.Value.Name}, Pulsar(f, par.Key).ToArray())
                Next
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub UnaRestriccionDelEmpleadoNiegaElBotonYNoAbreNada()
        Using bd As New BaseDatosPrueba()
            ' Two restriction rows for employee 1 are added, with DLL '1' and form 'frmPrincipal'.
            ' Each button name is concatenated into the INSERT text.
            For Each boton In {"cmdConfiguracion", "cmdListados"}
                bd.Ejecutar("INSERT INTO PERMISOS_EMPLEADOS (CODIGO_EMPLEADO, DLL, FORMULARIO, BOTON) VALUES (1, '1', 'frmPrincipal', '" & boton & "')")
            Next
            ' Employee code 1 matches CODIGO_EMPLEADO in the rows above, so Menu loads both
            ' restrictions.
            Using f = Menu(bd, New PermisosEmpleado.PermisosEmpleado(1, "Ana"))
                For Each boton In {"cmdConfiguracion", "cmdListados"}
                    Assert.Equal({"frmPermisoDenegado"}, Pulsar(f, boton).ToArray())
                Next
                ' A button with no restriction of the employee opens its screen.
                Assert.Equal({"frmControl_Horario"}, Pulsar(f, "bt_controlhorario").ToArray())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SinLicenciaDeModulosLosBotonesMuestranElAvisoDeCaducado()
        Using bd As New BaseDatosPrueba()
            ConLicencia(bd)
            Using f = Menu(bd)
                ' Each of these seven module buttons shows frmModCaducadoGrati, while cmdAgenda
                ' shows frmModCaducado, so the agenda is checked separately.
                For Each boton In {"cmdVentas", "cmdClientes", "cmdTPV", "cmdSMS", "cmdGastos", "cmdEstadisticas", "cmdMantenimiento"}
                    Assert.Equal({"frmModCaducadoGrati"}, Pulsar(f, boton).ToArray())
                Next
                Assert.Equal({"frmModCaducado"}, Pulsar(f, "cmdAgenda").ToArray())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AlMostrarseAvisaDeLaCaducidadYSinPromocionNoEnseñaSuPanel()
        Using bd As New BaseDatosPrueba()
            ' The machine's promotions table (named with its product code and processor key), empty.
            bd.Ejecutar("CREATE TABLE D1K1 (id INTEGER, CodPromocion TEXT, FechaAcabado DATETIME, Descuento DOUBLE, Inicio DATETIME, Fin DATETIME, Es_Anual BIT)")
            Using f = Menu(bd), cierre As New CierreDialogos()
                ' The handler is invoked as an event would be, with sender f. The first window
                ' seen must be the expiry notice. With D1K1 empty, PromoFrame stays hidden and the
                ' form is not disposed.
                Invocar(f, "CheckExpirationNotices", f, EventArgs.Empty)
                Assert.StartsWith("frmAvisoCaducidadGrati|", cierre.Vistos(0))
                Assert.False(Ctl(Of Panel)(f, "PromoFrame").Visible)
                Assert.False(f.IsDisposed)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ElAccesoEntraConLaClaveYTresClavesErroneasCierranElMenu()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO Empleado (Nombre, Apellido1, codigo, Login, Contraseña) VALUES ('Hugo', 'Ruiz', '5', 'hugo', 'h00'), ('Eva', 'Sanz', '6', 'eva', 'e11')")
            ' The login is one window for the whole program: a new one for this database, dropped afterwards.
            Dim login As FieldInfo = GetType(NivelesAcceso.frmPrincipal).GetField("_instancia_frmPrincipal", BindingFlags.Static Or BindingFlags.NonPublic)
            ' The login window is a single static instance, so it is cleared here. That way it is
            ' created again against this test's database and not reused from another test.
            login.SetValue(Nothing, Nothing)
            Using f = Menu(bd)
                ' "h00" is Hugo's password, and one Aceptar logs in and shows "Hugo Ruiz" on the
                ' menu. "mal" is wrong: Aceptar is pressed three times, after which the menu is no
                ' longer visible.
                For Each clave In {"h00", "mal"}
                    Using cierre As New CierreDialogos()
                        cierre.Al(Of NivelesAcceso.frmPrincipal)(Sub(acceso)
                                                                    NivelesAccesoPruebas.PulsarEmpleado(acceso, "Hugo")
                                                                    Ctl(Of TextBox)(acceso, "txtPW").Text = clave
                                                                    For i = 1 To If(clave = "h00", 1, 3)
                                                                        Ctl(Of Button)(acceso, "cmd_Aceptar").PerformClick()
                                                                    Next
                                                                End Sub)
                        Ctl(Of Button)(f, "cmdNivelesAcceso").PerformClick()
                        If clave = "h00" Then
                            Assert.Equal("Hugo Ruiz", Ctl(Of Label)(f, "lblNomUsuario").Text)
                        Else
                            ' For the failing run, exactly two windows must have been seen by
                            ' CierreDialogos.
                            Assert.Equal(2, cierre.Vistos.Count)
                        End If
                    End Using
                Next
                Assert.False(f.Visible)
                ' The shared login instance is disposed and cleared, so later tests do not find
                ' this test's window.
                DirectCast(login.GetValue(Nothing), Form).Dispose()
                login.SetValue(Nothing, Nothing)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CancelarLaConexionEnRedAvisaYCierraElMenu()
        Using bd As New BaseDatosPrueba()
            Using f = Menu(bd)
                ' The connection screen is closed as it opens, then a message box follows, and the
                ' menu hides itself.
                Assert.Equal({"frmConexionBDTPV", "MessageBoxForm"}, Pulsar(f, "cmdConectarEnRed").ToArray())
                Assert.False(f.Visible)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LaRutaDeFacturasSoloSustituyeUnaRutaGuardadaDeCincuentaCaracteres()
        Using bd As New BaseDatosPrueba()
            Using f = Menu(bd)
                Ctl(Of TextBox)(f, "ct_FacturaPymes").Text = "C:\Facturas"
                ' A stored path of 49 characters is kept as it is. Only one of exactly 50
                ' characters is replaced by the text box path with a backslash added:
                ' "C:\Facturas" becomes "C:\Facturas\".
                bd.Ejecutar("INSERT INTO DatosEmpresa (Fichero_Bd) VALUES ('" & New String("x"c, 49) & "')")
                Invocar(f, "CargarDatosTipoPrograma")
                Assert.Equal(New String("x"c, 49), bd.Valor("SELECT Fichero_Bd FROM DatosEmpresa"))
                bd.Ejecutar("UPDATE DatosEmpresa SET Fichero_Bd = '" & New String("x"c, 50) & "'")
                Invocar(f, "CargarDatosTipoPrograma")
                Assert.Equal("C:\Facturas\", bd.Valor("SELECT Fichero_Bd FROM DatosEmpresa"))
            End Using
        End Using
    End Sub
End Class
