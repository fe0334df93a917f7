''' <summary>
''' NotInheritable, so no other form can derive from this one.
''' </summary>
Public NotInheritable Class frm_RegistroAZ


End Class
