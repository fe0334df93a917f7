'Valores que las órdenes de trabajo de ventas (045) leen de la conexión.
Partial Public Class ConexionBD

    'Tipo de usuario (tipo_usuario, tipoHora) de un empleado en fichajes y partes.
    Public Const EMPLEADO As Integer = 1
    'Lo que devuelven las comprobaciones cuando la consulta falla.
    Public Const RETURN_TRUE_ON_ERROR As Boolean = True

    Public Enum ESTADOS_EMPLEADO
        LIBRE = 0
        OCUPADO = 1
    End Enum

    Public Enum MOTIVO_HORAS_STOCK
        AJUSTE_MANUAL = 0
    End Enum

End Class
