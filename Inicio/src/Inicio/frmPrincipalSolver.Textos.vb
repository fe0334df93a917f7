Namespace Inicio
''' <summary>
''' Stand-in for the hidden texts of the Solver edition of the menu (its web addresses, the SQL pieces and
''' column names of its hours promotion, the labels' prefixes and the till's caption): their definitions
''' are not in the tree, and like the program's encoded getters each gives the empty value.
''' </summary>
Friend Module TextosSolver
    Friend Const gs_Conex As String = ""
    Friend Const playconsolverAZ As String = ""
    Friend Const miCuentaFB As String = ""
    Friend Const miCuentaGoogle As String = ""
    Friend Const miCuentaWeb As String = ""
    Friend Const miCuentaYtb As String = ""
    Friend Const FrasesCelebres As String = ""
    Friend Const factCaja As String = ""
    Friend Const QT As String = ""
    Friend Const AndQT As String = ""
    Friend Const PromoHoras2010 As String = ""
    Friend Const c3 As String = ""
    Friend Const c4 As String = ""
    Friend Const c17 As String = ""
    Friend Const c19 As String = ""
    Friend Const cLicReg As String = ""
    Friend Const HoraDesc As String = ""
    Friend Const MProgram As String = ""
End Module
End Namespace
