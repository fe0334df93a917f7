Imports PanelTactil

''' <summary>
''' The employee picker that the time-control listings (042) open: one tile per active employee, as
''' the time clock shows them; the tile pressed becomes Valor (an Empleado) and the dialog answers OK.
''' </summary>
Public Class frmEmpleados
    Inherits Form

    Private ReadOnly panelEmpleados As New PanelTactil.PanelTactil With {.Dock = DockStyle.Fill}
    Public Property Valor As Object

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        Size = New Size(800, 400)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(panelEmpleados)
        Dim lista As New List(Of Object)
        Dim reader As OleDb.OleDbDataReader = _bd.ConsultaBD("SELECT CODIGO,NOMBRE,APELLIDOS,IMAGEN,COLOR,CONTRASEÑA FROM EMPLEADOS where ACTIVO = TRUE ORDER BY CODIGO ASC")
        While reader.Read
            Dim boton As New ObjetoPanel With {.TextoLabel = reader("NOMBRE") & " " & reader("APELLIDOS"),
                .Valor = New Empleado(reader("CODIGO").ToString, reader("NOMBRE").ToString, reader("APELLIDOS").ToString,
                                      reader("IMAGEN").ToString, reader("COLOR").ToString, reader("CONTRASEÑA").ToString)}
            AddHandler boton.ClickBoton, AddressOf ElegirEmpleado
            lista.Add(boton)
        End While
        reader.Close()
        panelEmpleados.MostrarLista(lista)
        Dim col As New Redimensionar.Colorear(_bd.conexion, _ut.disco_num, _ut.proc)
        col.ColorearFormulario(Me)
    End Sub

    Private Sub ElegirEmpleado(ByVal sender As Object, ByVal objeto As ObjetoPanel)
        Valor = objeto.Valor
        DialogResult = DialogResult.OK
    End Sub
End Class
