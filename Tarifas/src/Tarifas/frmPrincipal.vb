Namespace Tarifas
    ''' <summary>
    ''' Price lists (table tarifa: a name and the dates it applies between). Opened from Ventas and
    ''' Mantenimiento. The screen is Catalogos.frmCatalogo's.
    ''' </summary>
    Public Class frmPrincipal
        Inherits Catalogos.frmCatalogo

        Private ReadOnly dtpDesde As New DateTimePicker With {.Name = "dtpDesde", .Format = DateTimePickerFormat.Short}
        Private ReadOnly dtpHasta As New DateTimePicker With {.Name = "dtpHasta", .Format = DateTimePickerFormat.Short}

        Private Shared _Instancia As frmPrincipal

        ''' <summary>One screen at a time; asking again brings the open one to the front.</summary>
        Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empleado As PermisosEmpleado.PermisosEmpleado) As frmPrincipal
            Get
                If _Instancia Is Nothing OrElse _Instancia.IsDisposed Then
                    _Instancia = New frmPrincipal(_bd, _ut, _empleado)
                Else
                    _Instancia.Activate()
                End If
                Return _Instancia
            End Get
        End Property

        Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empleado As PermisosEmpleado.PermisosEmpleado)
            MyBase.New(_bd, _ut, "Tarifas", "tarifa", "id", "nombre")
            Reports.GridLoader._database = _bd
            AñadirCampo("desde", "Desde", dtpDesde)
            AñadirCampo("hasta", "Hasta", dtpHasta)
        End Sub

        Private Sub frmPrincipal_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
            _Instancia = Nothing
        End Sub

    End Class
End Namespace
