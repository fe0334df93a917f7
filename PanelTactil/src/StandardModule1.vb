'La imagen del objeto eliminado no está en el proyecto: aquí es una imagen en blanco (marcador).
Module StandardModule1
    Public Class SolmeVik
        Public Class Documentation
            Public Shared ReadOnly ObjetoEliminado As System.Drawing.Image = New System.Drawing.Bitmap(1, 1)
        End Class
    End Class
End Module
