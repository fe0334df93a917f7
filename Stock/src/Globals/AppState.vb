' Shared program state: public fields for the database, utilities and permissions objects, fixed
' option numbers, and four grey shades that GetColorForLevel picks from by level. The fields are
' not assigned here, so they must be set before any caller uses them.
Imports Stock
Namespace Global.Globals
Public Module AppState

    Public Database As ConexionBD.ConexionBD
    Public Utilities As Utilidades.Utilidades1
    Public Permissions As PermisosEmpleado.PermisosEmpleado

    Public Const OptionOne As Integer = 1
    Public Const OptionTwo As Integer = 2
    Public Const OptionThree As Integer = 3
    Public Const OptionFour As Integer = 4
    Public Const OptionFive As Integer = 5
    Public Const OptionSix As Integer = 6
    Public Const OptionTen As Integer = 10

    Public DefaultLabel As String = ""

    ''' <summary>
    ''' These are mutable fields rather than constants, so reassigning one changes what
    ''' GetColorForLevel returns for its level.
    ''' </summary>
    Public SilverColor As Color = Color.Silver
    Public LightGrayColor As Color = Color.LightGray
    Public GainsboroColor As Color = Color.Gainsboro
    Public WhiteSmokeColor As Color = Color.WhiteSmoke

    ''' <summary>
    ''' Maps levels 1 to 4 to successively lighter greys; for example, 3 gives GainsboroColor. Any
    ''' other value leaves Resultado at the structure default, Color.Empty.
    ''' </summary>
    Public Function GetColorForLevel(ByVal Nivel As Object) As Color
        Dim Resultado As Color

        Select Case Nivel
            Case 1
                Resultado = SilverColor
            Case 2
                Resultado = LightGrayColor
            Case 3
                Resultado = GainsboroColor
            Case 4
                Resultado = WhiteSmokeColor
        End Select

        Return Resultado
    End Function

    ''' <summary>
    ''' Both strings are set only by the constructor and exposed read-only.
    ''' </summary>
    Friend Class TextPair
        Private _first As String
        Private _second As String

        Public Sub New(ByVal firstValue As String, ByVal secondValue As String)
            _first = firstValue
            _second = secondValue
        End Sub

        Public ReadOnly Property First As String
            Get
                Return _first
            End Get
        End Property

        Public ReadOnly Property Second As String
            Get
                Return _second
            End Get
        End Property
    End Class

End Module
End Namespace
