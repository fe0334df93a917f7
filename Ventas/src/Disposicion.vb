Imports System.Reflection

''' <summary>
''' The plain layout of the sales screens whose designer code is not in the repository: each control
''' that the form's code declares is named after its field, captioned from that name when it shows
''' text, and placed in order in a scrolling flow over the whole form; grid columns go to their grid.
''' </summary>
Friend Module Disposicion

    ''' <summary>Adds the columns to the grid, each named after its field and headed by its caption.</summary>
    Friend Sub Columnas(ByVal grid As DataGridView, ByVal ParamArray columnas() As DataGridViewColumn)
        For Each c As DataGridViewColumn In columnas
            grid.Columns.Add(c)
        Next
    End Sub

    ''' <summary>Names, captions and places every control field of the form that has no parent yet.</summary>
    Friend Sub Colocar(ByVal formulario As Form, ByVal ancho As Integer, ByVal alto As Integer)
        formulario.SuspendLayout()
        If formulario.Name = "" Then formulario.Name = formulario.GetType().Name
        formulario.ClientSize = New Size(ancho, alto)
        Dim flujo As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Dim campos As New List(Of FieldInfo)
        Dim tipo As Type = formulario.GetType()
        While tipo IsNot Nothing AndAlso tipo IsNot GetType(Form)
            campos.AddRange(tipo.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly))
            tipo = tipo.BaseType
        End While
        For Each campo As FieldInfo In campos
            Dim nombre As String = campo.Name.TrimStart("_"c)
            Dim valor As Object = campo.GetValue(formulario)
            If TypeOf valor Is DataGridViewColumn Then
                Dim columna As DataGridViewColumn = DirectCast(valor, DataGridViewColumn)
                If columna.Name = "" Then columna.Name = nombre
                If columna.HeaderText = "" Then columna.HeaderText = Rotulo(nombre)
            ElseIf TypeOf valor Is Control Then
                Dim control As Control = DirectCast(valor, Control)
                If control.Name = "" Then control.Name = nombre
                If control.Parent IsNot Nothing OrElse TypeOf control Is Form Then Continue For
                If TypeOf control Is ButtonBase OrElse TypeOf control Is Label OrElse TypeOf control Is GroupBox Then
                    If control.Text = "" Then control.Text = Rotulo(nombre)
                    control.AutoSize = Not TypeOf control Is GroupBox
                End If
                If TypeOf control Is DataGridView Then
                    ' The screens add and read their rows in code: no blank row to type a new one.
                    DirectCast(control, DataGridView).AllowUserToAddRows = False
                    control.Size = New Size(ancho - 40, 200)
                End If
                flujo.Controls.Add(control)
            End If
        Next
        formulario.Controls.Add(flujo)
        formulario.ResumeLayout(False)
    End Sub

    ''' <summary>The caption a control's field name stands for: cmdNuevaRemesa gives "Nueva Remesa".</summary>
    Private Function Rotulo(ByVal nombre As String) As String
        Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(nombre, "^(cmd|btn|brn|lbl|chk|opt|rb|fr|gr|txt|pic)(?=[A-Z_0-9])")
        If m.Success Then nombre = nombre.Substring(m.Length)
        Return System.Text.RegularExpressions.Regex.Replace(nombre.Replace("_", " "), "(?<=[a-záéíóúñ])(?=[A-Z])", " ").Trim()
    End Function

End Module
