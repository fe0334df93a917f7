' The values that the work order's pieces read from the namespace ConexionBD (ConexionBD.EMPLEADO ...),
' which only they use.
Namespace Global.ConexionBD

    Friend Module ValoresOrdenTrabajo
        ' Type of user (tipo_usuario, tipoHora) of an employee in clock-ins and work parts.
        Public Const EMPLEADO As Integer = 1
        ' What the checks give when their query fails.
        Public Const RETURN_TRUE_ON_ERROR As Boolean = True

        Public Enum ESTADOS_EMPLEADO
            LIBRE = 0
            OCUPADO = 1
        End Enum

        Public Enum MOTIVO_HORAS_STOCK
            AJUSTE_MANUAL = 0
        End Enum
    End Module

End Namespace
