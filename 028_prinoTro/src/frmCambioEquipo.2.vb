''' <summary>
''' Public and inheritable, unlike frm_RegistroAZ, which is sealed.
''' </summary>
Public Class frmCambioEquipo

End Class
