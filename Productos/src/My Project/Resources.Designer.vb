Namespace My.Resources
    ''' <summary>
    ''' The product screen's messages and section queries. The entries named An… hold text that is not
    ''' part of the sources: they stay empty.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Mensajes
        Friend ReadOnly Property An33 As String = ""
        Friend ReadOnly Property An34 As String = ""
        Friend ReadOnly Property An35 As String = ""
        Friend ReadOnly Property An36 As String = ""
        Friend ReadOnly Property An37 As String = ""
        Friend ReadOnly Property An38 As String = ""
        Friend ReadOnly Property An39 As String = ""
        Friend ReadOnly Property An40 As String = ""
        Friend ReadOnly Property An41 As String = ""
        Friend ReadOnly Property An42 As String = ""
        Friend ReadOnly Property An43 As String = ""
        Friend ReadOnly Property cAviso As String = "Aviso"
        Friend ReadOnly Property cVerTodosArticulos As String = "<Ver todos los artículos>"
    End Module

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Productos
        Friend ReadOnly Property An51 As String = ""
        Friend ReadOnly Property An52 As String = ""
        Friend ReadOnly Property An53 As String = ""
        Friend ReadOnly Property An54 As String = ""
    End Module
End Namespace
