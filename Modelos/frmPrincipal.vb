''' <summary>
''' Modelos (tabla modelos): los modelos de la marca elegida. Se abre desde la ficha de vehículos y desde el mantenimiento de talleres.
''' The screen is Catalogos.frmCatalogo's.
''' </summary>
Public Class frmPrincipal
    Inherits Catalogos.frmCatalogo

    Private ReadOnly cbMarca As New ComboBox With {.Name = "cbMarca"}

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
        MyBase.New(_bd, _ut, "Modelos", "modelos", "codigo", "nombre")
        ComprobarLicencia = True
        ' The brands, where the brand screen (Marcas.frmPrincipal) keeps them.
        Dim marcas As New DataTable
        Using da As New OleDb.OleDbDataAdapter("SELECT codigo_secc AS codigo, nombre FROM FYA_SECCIONES ORDER BY nombre", _bd.conexion)
            da.Fill(marcas)
        End Using
        cbMarca.DataSource = marcas
        cbMarca.DisplayMember = "nombre"
        cbMarca.ValueMember = "codigo"
        FiltrarPor("codigoMarca", "Marca", cbMarca, "Seleccione una marca")
    End Sub

    Private Sub frmPrincipal_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        _Instancia = Nothing
    End Sub

End Class
