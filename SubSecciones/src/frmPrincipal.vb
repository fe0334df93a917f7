''' <summary>
''' Subsections of the catalogue (table Tienda_subsecciones) of this shop, each in a section of FYA_SECCIONES.
''' The screen is Catalogos.frmCatalogo's.
''' </summary>
Public Class frmPrincipal
    Inherits Catalogos.frmCatalogo

    Private ReadOnly cbSeccion As New ComboBox With {.Name = "cbSeccion"}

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
        MyBase.New(_bd, _ut, "Subsecciones", "Tienda_subsecciones", "idSubSeccion", "SubSeccion")
        ComprobarLicencia = True
        ValorFijo("idCliente", _bd.idCliente)
        ValorFijo("tienda", _bd.tienda)
        Dim secciones As New DataTable
        Using da As New OleDb.OleDbDataAdapter("SELECT codigo_secc, nombre FROM FYA_SECCIONES WHERE idcliente = ? AND IDTIENDA = ? ORDER BY nombre", _bd.conexion)
            da.SelectCommand.Parameters.AddWithValue("?", _bd.idCliente)
            da.SelectCommand.Parameters.AddWithValue("?", _bd.tienda)
            da.Fill(secciones)
        End Using
        cbSeccion.DataSource = secciones
        cbSeccion.DisplayMember = "nombre"
        cbSeccion.ValueMember = "codigo_secc"
        FiltrarPor("idSeccion", "Sección", cbSeccion, "Falta la sección de la subsección")
    End Sub

    Private Sub frmPrincipal_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        _Instancia = Nothing
    End Sub

End Class
