''' <summary>How a distribution work order is made from the distribution history.</summary>
Partial Public Class frmCrearOTDistribucion

    Public Sub New(ByVal idOperacion As Long, ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal usuario As Object, ByVal copia As Object)
        InitializeComponent()
        ' One connection is stored in four fields because the partial files each read their own
        ' field name.
        cConexion = bd : cBD = bd : conn = bd : BaseDatos = bd
        util = ut
    End Sub

    Public Shared ReadOnly Property Instance(ByVal idOperacion As Long, ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal usuario As Object, ByVal copia As Object) As frmCrearOTDistribucion
        Get
            ' Only one form exists at a time until disposed; a call meanwhile activates it and
            ' ignores the new arguments.
            If frmInstancia Is Nothing OrElse frmInstancia.IsDisposed Then
                frmInstancia = New frmCrearOTDistribucion(idOperacion, bd, ut, usuario, copia)
            Else
                frmInstancia.Activate()
            End If
            Return frmInstancia
        End Get
    End Property

End Class
