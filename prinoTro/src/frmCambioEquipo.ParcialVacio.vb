''' <summary>
''' Public and inheritable, unlike frm_RegistroAZ, which is sealed.
''' </summary>
Partial Public Class frmCambioEquipo

End Class
