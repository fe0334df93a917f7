''' <summary>
''' The catalogue of bancos (Bancos), opened from the maintenance menu: los bancos de la empresa a los que se llevan las remesas.
''' The screen is Catalogos.frmCatalogo's.
''' </summary>
Public Class frmPrincipal
    Inherits Catalogos.frmCatalogo

    Private ReadOnly txtIBAN As New TextBox With {.Name = "txtIBAN"}
    Private ReadOnly txtSwift As New TextBox With {.Name = "txtSwift"}

    Private Shared _Instancia As frmPrincipal

    ''' <summary>One screen at a time; asking again brings the open one to the front.</summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1) As frmPrincipal
        Get
            If _Instancia Is Nothing OrElse _Instancia.IsDisposed Then
                _Instancia = New frmPrincipal(_bd, _ut)
            Else
                _Instancia.Activate()
            End If
            Return _Instancia
        End Get
    End Property

    ''' <summary>As the maintenance menu opens it, with the connection alone.</summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD) As frmPrincipal
        Get
            Return Instance(_bd, Nothing)
        End Get
    End Property

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        MyBase.New(_bd, _ut, "Bancos", "Bancos", "codBanco", "Nombre")
        AñadirCampo("IBAN", "IBAN", txtIBAN)
        AñadirCampo("SWIFT", "SWIFT", txtSwift)
    End Sub

    Private Sub frmPrincipal_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        _Instancia = Nothing
    End Sub

End Class
