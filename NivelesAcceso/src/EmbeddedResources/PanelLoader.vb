' Turns each employee row read through the given connection into a touch-panel button object and
' returns the list in reader order. The query is narrowed by the connection's client and store.
' Each panel gets an optional picture from a file named by the employee code and a colour from the
' stored integer or a grey picked by ColorFromIndex. It also gets fixed text and layout settings
' and an Empleado built from the row as its value. The reader is closed once every row is read.
Imports NivelesAcceso
Imports PanelTactil
Namespace Global.EmbeddedResources
Module PanelLoader

    Friend UseLocalImages As Boolean = False
    ''' <summary>
    ''' Private and never changed here, so every panel's MostrarImagen takes this False value.
    ''' </summary>
    Private _MostrarIconos As Boolean = False


    Public Function LoadPanelObjects(ByVal DataAccess As ConexionBD.ConexionBD) As List(Of Object)

        LoadPanelObjects = New List(Of Object)
        Dim rutaImagenes As String = Application.StartupPath + "\ImagenesTFs\"
        If UseLocalImages And DataAccess.idCliente = 1 Then
            rutaImagenes = Application.StartupPath + "\ImagenesTFs\"
        End If
        Dim indiceFila As Integer = 0
        Dim sql As String = "SELECT * FROM Empleado "
        ' A client id of zero or less adds no filter, and the store filter is only added with a
        ' client, e.g. idCliente 3 and tienda 2 give "SELECT * FROM Empleado WHERE idCliente = 3
        ' AND tienda=2;".
        If DataAccess.idCliente > 0 Then
            sql &= "WHERE idCliente = " & DataAccess.idCliente
            If DataAccess.tienda > 0 Then
                sql &= " AND tienda=" & DataAccess.tienda
            End If
        End If

        sql &= ";"
        Dim dr As OleDb.OleDbDataReader = DataAccess.ConsultaBD(sql)
        While dr.Read
            Dim pan As New PanelTactil.ObjetoPanel
            If Not IsDBNull(dr.Item("codigo")) Then
                If dr.Item("codigo").ToString.Length > 0 Then
                    ' The code value is used as the file name under the image folder, and
                    ' Image.FromFile keeps that file locked while the image is alive.
                    If IO.File.Exists(rutaImagenes & dr.Item("codigo")) Then
                        pan.ImagenPictureBox = Image.FromFile(rutaImagenes & dr.Item("codigo"))
                    End If
                End If
            End If
            If dr.Item("Color").ToString.Length > 0 Then
                ' The stored integer is read as ARGB, and the outer FromArgb replaces its alpha
                ' with 255 so the button is opaque.
                pan.ColorBoton = Color.FromArgb(255, Color.FromArgb(CInt(dr.Item("Color"))))
            Else
                ' indiceFila counts every row, so fallback colours cycle by row position.
                pan.ColorBoton = ColorFromIndex(indiceFila Mod 5)
            End If
            pan.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            pan.ColorLetraLabel = Color.Black
            pan.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom
            pan.FuenteTextoBoton = New Font("Times New Roman", 12, FontStyle.Bold)
            pan.TextoLabel = dr.Item("Nombre") & " " & dr.Item("Apellido1")
            pan.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
            pan.ColorMarcoBoton = Color.Silver
            Dim datosEmpleado As New NivelesAcceso.Empleado(dr.Item("idEmpleado").ToString, dr.Item("Nombre").ToString, dr.Item("Apellido1").ToString, dr.Item("codigo").ToString, dr.Item("Login").ToString, dr.Item("Contraseña").ToString)
            pan.MostrarImagen = _MostrarIconos
            pan.Valor = datosEmpleado
            LoadPanelObjects.Add(pan)
            indiceFila += 1
        End While
        dr.Close()

    End Function

    ''' <summary>
    ''' indice arrives as Object, so Select Case compares it with the integer cases at run time.
    ''' </summary>
    Public Function ColorFromIndex(ByVal indice As Object) As Color
        Select Case indice
            Case 0
                ColorFromIndex = Color.Silver
            Case 1
                ColorFromIndex = Color.LightGray
            Case 2
                ColorFromIndex = Color.Gainsboro
            Case 3
                ColorFromIndex = Color.WhiteSmoke
            Case Else

        End Select
    End Function

End Module
End Namespace
