''' <summary>What the catalogue screens' tests share: the connection, the machine's utilities and licence, a new record.</summary>
Public Module PruebasCatalogo
    Public Function Conexion(bd As BaseDatosPrueba) As ConexionBD.ConexionBD
        Return New ConexionBD.ConexionBD(bd.Conexion, 0, 0)
    End Function

    Public Function Util(bd As BaseDatosPrueba) As Utilidades.Utilidades1
        Return New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "TPV", "")
    End Function

    ''' <summary>A registered licence of type 3 for the machine of Util.</summary>
    Public Sub ConLicencia(bd As BaseDatosPrueba)
        bd.Ejecutar("INSERT INTO LICENCIAS (DISCO, PROCESADOR, CLAVE, TIPO_LICENCIA, REGISTRADO, FECHA_CADUCIDAD) VALUES ('D1', 'P1', 'estadoLic', 3, -1, '2999-01-01')")
    End Sub

    Public Sub Nuevo(f As Form, nombre As String)
        Ctl(Of Button)(f, "cmdNuevo").PerformClick()
        Ctl(Of TextBox)(f, "txtNombre").Text = nombre
    End Sub
End Module
