''' <summary>
''' The licence request screen the service forms open (frmAltaServicioTB/VF). It stands in Inicio
''' (Inicio.frmSolicitar), which uses this part, so it is found by its full name in the running
''' program, as CreateObject finds a class, and shown there.
''' </summary>
Friend Class frmSolicitar
    Private ReadOnly _formulario As Form

    Public Sub New(ByVal con As OleDb.OleDbConnection)
        For Each ensamblado In AppDomain.CurrentDomain.GetAssemblies()
            Dim tipo = ensamblado.GetType("Inicio.frmSolicitar", False, True)
            If tipo IsNot Nothing Then
                _formulario = CType(Activator.CreateInstance(tipo, New Object() {""}), Form)
                Exit For
            End If
        Next
    End Sub

    Public Function ShowDialog() As DialogResult
        If _formulario Is Nothing Then Return DialogResult.None
        Return _formulario.ShowDialog()
    End Function
End Class
