''' <summary>
''' Los colores de las pantallas del programa, guardados en la tabla COLORES: una fila por terminal
''' (DISCO = número de disco y procesador que identifican el equipo) o una general con DISCO vacío;
''' cada columna guarda un color como entero ARGB. Sin fila o sin valor quedan los colores del sistema.
''' ColorearFormulario los aplica a un formulario y sus controles.
''' </summary>
Public Class Colorear
    Private ReadOnly colores As New Dictionary(Of String, Color)

    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco_num As String, ByVal proc As String)
        Dim terminal As String = disco_num & proc
        Dim tabla As New DataTable
        Using adaptador As New OleDb.OleDbDataAdapter("SELECT * FROM COLORES WHERE DISCO = ? OR DISCO = ''", conexion)
            adaptador.SelectCommand.Parameters.AddWithValue("@disco", terminal)
            adaptador.Fill(tabla)
        End Using
        'La fila del terminal manda sobre la general.
        Dim fila As DataRow = Nothing
        For Each f As DataRow In tabla.Rows
            If fila Is Nothing OrElse CStr(f("DISCO")) = terminal Then fila = f
        Next
        If fila Is Nothing Then Exit Sub
        For Each columna As DataColumn In tabla.Columns
            If columna.ColumnName.ToUpper <> "DISCO" AndAlso Not IsDBNull(fila(columna)) Then
                colores(columna.ColumnName.ToUpper) = Color.FromArgb(CInt(fila(columna)))
            End If
        Next
    End Sub

    Private Function Leer(ByVal nombre As String, ByVal porDefecto As Color) As Color
        Dim c As Color
        If colores.TryGetValue(nombre, c) Then Return c
        Return porDefecto
    End Function

    Public Function ObtenerColorPadre() As Color
        Return Leer("PADRE", SystemColors.Control)
    End Function
    Public Function ObtenercolorHijo() As Color
        Return Leer("HIJO", SystemColors.ControlLight)
    End Function
    Public Function ObtenercolorNieto() As Color
        Return Leer("NIETO", SystemColors.ControlLightLight)
    End Function
    Public Function ObtenercolorBisNieto() As Color
        Return Leer("BISNIETO", SystemColors.Window)
    End Function
    Public Function ObtenerColor_Barras() As Color
        Return Leer("BARRAS", SystemColors.ActiveCaption)
    End Function
    Public Function ObtenerColor_Foco() As Color
        Return Leer("FOCO", SystemColors.Info)
    End Function
    Public Function ObtenerColor_Resalto() As Color
        Return Leer("RESALTO", SystemColors.Highlight)
    End Function
    Public Function ObtenercolorFondoBoton() As Color
        Return Leer("FONDOBOTON", SystemColors.ButtonFace)
    End Function
    Public Function ObtenerColor_MarcoBoton() As Color
        Return Leer("MARCOBOTON", SystemColors.ControlDark)
    End Function
    Public Function ObtenercolorTextBox() As Color
        Return Leer("TEXTBOX", SystemColors.Window)
    End Function
    Public Function Obtenercolorletra() As Color
        Return Leer("LETRA", SystemColors.ControlText)
    End Function
    Public Function ObtenercolorZoom1() As Color
        Return Leer("ZOOM1", Color.Silver)
    End Function
    Public Function ObtenercolorZoom2() As Color
        Return Leer("ZOOM2", Color.LightGray)
    End Function
    Public Function ObtenercolorZoom3() As Color
        Return Leer("ZOOM3", Color.Gainsboro)
    End Function
    Public Function ObtenercolorZoom4() As Color
        Return Leer("ZOOM4", Color.WhiteSmoke)
    End Function

    ''' <summary>
    ''' El formulario toma el color padre y cada nivel de paneles dentro el siguiente (hijo, nieto,
    ''' bisnieto); cajas de texto, botones (fondo, marco y letra) y etiquetas (letra) los suyos.
    ''' </summary>
    Public Sub ColorearFormulario(ByVal formulario As Control)
        formulario.BackColor = ObtenerColorPadre()
        ColorearHijos(formulario, 1)
    End Sub

    Private Sub ColorearHijos(ByVal padre As Control, ByVal nivel As Integer)
        For Each c As Control In padre.Controls
            If TypeOf c Is TextBox OrElse TypeOf c Is ComboBox Then
                c.BackColor = ObtenercolorTextBox()
            ElseIf TypeOf c Is Button Then
                c.BackColor = ObtenercolorFondoBoton()
                c.ForeColor = Obtenercolorletra()
                CType(c, Button).FlatAppearance.BorderColor = ObtenerColor_MarcoBoton()
            ElseIf TypeOf c Is Label Then
                c.ForeColor = Obtenercolorletra()
            ElseIf TypeOf c Is Panel OrElse TypeOf c Is GroupBox Then
                c.BackColor = If(nivel = 1, ObtenercolorHijo(), If(nivel = 2, ObtenercolorNieto(), ObtenercolorBisNieto()))
                ColorearHijos(c, nivel + 1)
            End If
        Next
    End Sub
End Class
