''' <summary>
''' Equivalence surcharges for products (table ProductosRecargoEquiv: a description and its percentage) of this
''' shop. The screen is Catalogos.frmCatalogo's.
''' </summary>
Public Class frmPrincipal
    Inherits Catalogos.frmCatalogo

    Private ReadOnly txtPorcentaje As New NumericUpDown With {.Name = "txtPorcentaje", .DecimalPlaces = 2}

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

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        MyBase.New(_bd, _ut, "Recargo de equivalencia", "ProductosRecargoEquiv", "codigo", "nombre")
        ComprobarLicencia = True
        AñadirCampo("porcentaje", "% Recargo", txtPorcentaje)
        ValorFijo("idcliente", _bd.idCliente)
        ValorFijo("tienda", _bd.tienda)
    End Sub

    Private Sub frmPrincipal_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        _Instancia = Nothing
    End Sub

End Class
