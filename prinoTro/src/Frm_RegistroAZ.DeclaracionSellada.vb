''' <summary>
''' NotInheritable, so no other form can derive from this one.
''' </summary>
Partial Public NotInheritable Class frm_RegistroAZ


End Class
