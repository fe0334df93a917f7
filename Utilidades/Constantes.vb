''' <summary>Valores fijos que comparten los avisos y ventanas de los programas.</summary>
Public Class Constantes
    Public Const CERO As Integer = 0
    Public Const PRIMERO As Integer = 0
    Public Const PUNTO As String = "."
    ' Paso en píxeles con que los avisos aparecen y desaparecen.
    Public Const POSCION_BARRA As Integer = 10
    Public Const TOP_DEFECTO As Integer = 0
    Public Const LEFT_DEFECTO As Integer = 0
    ' Marca que los avisos sustituyen por la fecha de caducidad.
    Public Const DIAS_RESTANTES As String = "[DIAS]"
    Public Const TPV As String = "TPV"
    Public Const TR As String = "TR"
    Public Const RESERVAS As String = "RESERVAS"
    Public Const TIPOPROGRAMA As String = TPV
    Public Const TITULO_TPV As String = "TPV"
    Public Const TITULO_TR As String = "TR"
    Public Const TITULO_RESERVAS As String = "Reservas"
    Public Const WEB As String = "http://www.tienda.example"
    ' Código de tipo de programa (cod_tipo_programa) de la administración.
    Public Const Administración As Integer = 0
End Class

Public Class Textos
    Public Const Comillas As String = "'"
End Class
