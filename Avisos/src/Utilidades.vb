Namespace Global.Utilidades
    ''' <summary>
    ''' The program names and licence keys that the notices compare with (frmAviso, frmAvisoCaducidadGrati).
    ''' </summary>
    Friend Module Programas
        Friend Const ProgramaJALSANIA As String = "JALSANIA"
    End Module

    Friend NotInheritable Class Claves
        Friend Const LicItbEstandar As String = "ITB_ESTANDAR"
        Friend Const LicItbPyme As String = "ITB_PYME"
        Friend Const LicItbProfesional As String = "ITB_PROFESIONAL"
    End Class
End Namespace
