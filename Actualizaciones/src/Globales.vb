''' <summary>
''' The state that the update notice shares between its steps: the connection and utilities it was given,
''' this machine's key (disk and processor), the program type and the installed and published versions.
''' </summary>
Module Globales
    Friend glb_BD As ConexionBD.ConexionBD
    Friend glb_Ut As Utilidades.Utilidades1
    Friend glb_idLocal As String = ""
    Friend glb_TipoPrograma As String = ""
    Friend glb_VersionPrograma As String = ""
    Friend glb_Version As String = ""
    Friend glb_PermitirPersonalizacion As String = ""
    Friend glb_VersionSolver As String = ""
    Friend glb_PadreVerisonSolverAct As String = ""
End Module

Partial Class frmAviso
    Private m_Posicion As Point
    Private m_Tamaño As Size
End Class
