Imports Utilidades

''' <summary>Reglas de licencia y de límite de elementos de Utilidades1, sobre la base de datos de prueba.</summary>
Public Class UtilidadesPruebas

    ''' <summary>
    ''' Writes a licence for disk D1 and processor P1, the same machine that Util builds. A
    ''' registered licence is stored as -1 and an unregistered one as 0, the expiry date as
    ''' yyyy-MM-dd, and NUMERO as 0.
    ''' </summary>
    Private Shared Sub GuardarLicencia(bd As BaseDatosPrueba, tipo As Integer, registrada As Boolean, caducidad As Date)
        bd.Ejecutar("INSERT INTO LICENCIAS (DISCO, PROCESADOR, CLAVE, TIPO_LICENCIA, REGISTRADO, FECHA_CADUCIDAD, NUMERO) VALUES ('D1', 'P1', 'estadoLic', " &
                    tipo & ", " & If(registrada, "-1", "0") & ", '" & caducidad.ToString("yyyy-MM-dd") & "', 0)")
    End Sub

    ''' <summary>
    ''' With no row, the type is 0, the expiry is Date.MinValue and licCompleta is False. An
    ''' unregistered row still reads as type 0. After REGISTRADO becomes -1, the same Utilidades1
    ''' reads type 3 and the stored expiry, and the licence is complete. A machine with a different
    ''' disk reads type 0.
    ''' </summary>
    <Fact>
    Public Sub TipoDeLicenciaSeLeeDeLaLicenciaRegistradaYSinElla_SeRechaza()
        Using bd As New BaseDatosPrueba()
            Dim ut As Utilidades1 = Util(bd)
            Assert.Equal(0, ut.ObtenerTipoLic())
            Assert.Equal(Date.MinValue, ut.ObtenerFechaCaducidad())
            Assert.False(ut.licCompleta)

            ' Sin registrar, la fila no es una licencia.
            GuardarLicencia(bd, 3, False, Date.Today.AddDays(30))
            Assert.Equal(0, ut.ObtenerTipoLic())

            bd.Ejecutar("UPDATE LICENCIAS SET REGISTRADO = -1")
            Assert.Equal(3, ut.ObtenerTipoLic())
            ' Only the day part is compared, so any time carried by the value read back cannot
            ' break the check.
            Assert.Equal(Date.Today.AddDays(30), ut.ObtenerFechaCaducidad().Date)
            Assert.True(ut.licCompleta)

            ' Otro equipo no ve la licencia de este.
            Assert.Equal(0, New Utilidades1(bd.Conexion, "D2", "P1", "TPV", "").ObtenerTipoLic())
        End Using
    End Sub

    ''' <summary>
    ''' An expiry of yesterday still reads as type 3, but ComprobarFechas(3) is False and
    ''' licCompleta stays False.
    ''' </summary>
    <Fact>
    Public Sub LicenciaCaducadaNoEstaCompleta()
        Using bd As New BaseDatosPrueba()
            GuardarLicencia(bd, 3, True, Date.Today.AddDays(-1))
            Dim ut As Utilidades1 = Util(bd)
            Assert.Equal(3, ut.ObtenerTipoLic())
            Assert.False(ut.ComprobarFechas(3))
            Assert.False(ut.licCompleta)
        End Using
    End Sub

    ''' <summary>
    ''' RegOk called with these arguments must not yield a licence type or a complete licence.
    ''' </summary>
    <Fact>
    Public Sub RegistrarSinTipoNoDaLicencia()
        Using bd As New BaseDatosPrueba()
            Dim ut As Utilidades1 = Util(bd)
            ut.RegOk("D1AB", "Registro", "1111222233334444")
            Assert.Equal(0, ut.ObtenerTipoLic())
            Assert.False(ut.licCompleta)
        End Using
    End Sub

    ''' <summary>
    ''' The two overloads answer opposite questions. Without a date, True means the limit is
    ''' reached. With a date, True means the document may still be saved. With a maximum of 2, one
    ''' row gives False and True, and two rows give True and False.
    ''' </summary>
    <Fact>
    Public Sub LimiteDeElementosAlcanzadoONo()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO LIMITE_ELEMENTOS (TABLA, MAXIMO) VALUES ('INCIDENCIAS', 2)")
            bd.Ejecutar("INSERT INTO INCIDENCIAS (COD_INCIDENCIA) VALUES ('A')")
            Dim ut As Utilidades1 = Util(bd)
            Assert.False(ut.ComprobarLimiteItems("INCIDENCIAS"))
            Assert.True(ut.ComprobarLimiteItems("INCIDENCIAS", Date.Today))

            bd.Ejecutar("INSERT INTO INCIDENCIAS (COD_INCIDENCIA) VALUES ('B')")
            Assert.True(ut.ComprobarLimiteItems("INCIDENCIAS"))
            Assert.False(ut.ComprobarLimiteItems("INCIDENCIAS", Date.Today))

            ' Una tabla sin límite guardado no limita.
            Assert.False(ut.ComprobarLimiteItems("LICENCIAS"))
        End Using
    End Sub

    ''' <summary>
    ''' With a maximum of 1 and one row, the count limit applies. A licence limited by number still
    ''' hits it. A licence limited by time that is in force lifts the limit, except for a date past
    ''' its expiry (31 days against 30). Once that licence has expired, the limit applies again.
    ''' </summary>
    <Fact>
    Public Sub LicenciaEnVigorQuitaElLimiteSalvoLaLimitadaPorNumero()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO LIMITE_ELEMENTOS (TABLA, MAXIMO) VALUES ('INCIDENCIAS', 1)")
            bd.Ejecutar("INSERT INTO INCIDENCIAS (COD_INCIDENCIA) VALUES ('A')")
            GuardarLicencia(bd, Utilidades1.eTipoLicencia.LimitadaPorNumero, True, Date.Today.AddDays(30))
            Dim ut As Utilidades1 = Util(bd)
            Assert.True(ut.ComprobarLimiteItems("INCIDENCIAS"))

            ' Concatenating the enum member puts its numeric value into the SQL.
            bd.Ejecutar("UPDATE LICENCIAS SET TIPO_LICENCIA = " & Utilidades1.eTipoLicencia.LimitadaPorTiempo)
            Assert.False(ut.ComprobarLimiteItems("INCIDENCIAS"))
            ' Un documento con fecha posterior a la caducidad no se guarda.
            Assert.False(ut.ComprobarLimiteItems("INCIDENCIAS", Date.Today.AddDays(31)))

            bd.Ejecutar("UPDATE LICENCIAS SET FECHA_CADUCIDAD = '" & Date.Today.AddDays(-1).ToString("yyyy-MM-dd") & "'")
            Assert.True(ut.ComprobarLimiteItems("INCIDENCIAS"))
        End Using
    End Sub
End Class
