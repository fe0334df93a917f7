' What the ticket design screen uses and no file of this copy holds. The table names, line positions
' and texts of the receipt layout (PreferenciaRecibo, EmpresaFactura, ConfigurarImpresoras) and the
' printer and help settings are hidden from this copy and hold their type's empty value.
Partial Public Class frm_DiseñoTicket

    Private Const gc_2 As Integer = 2

    Private Function DefImpresora(ByVal nombre As String) As Boolean
        Return False
    End Function

    Private Class PreferenciaRecibo
        Public Const StrGPREFERENCIARECIBO As String = ""
        Public Const PosLineaNombre As Integer = 0
        Public Const PosLineaTlfno As Integer = 0
        Public Const PosLineaDir As Integer = 0
        Public Const POSLINEANIF As Integer = 0
        Public Const PosLineaPoblProv As Integer = 0
        Public Const PosLineaCabeceraArticulos As Integer = 0
        Public Const PosLineaAgradecim As Integer = 0
        Public Const POSLINEADATOFISCAL1 As Integer = 0
        Public Const POSLINEADATOFISCAL2 As Integer = 0
        Public Const POSLINEADATOFISCAL3 As Integer = 0
        Public Const POSLINEADATOFISCAL4 As Integer = 0
        Public Const POSLINEADATOFISCAL5 As Integer = 0
        Public Const POSLINEADATOFISCAL6 As Integer = 0
        Public Const POSLINEADATOFISCAL7 As Integer = 0
        Public Const POSLINEADATOFISCAL8 As Integer = 0
        Public Const TextoCabeceraArticulo As String = ""
        Public Const TextoAgradecim As String = ""
        Public Const TextodatosFiscales1 As String = ""
        Public Const TextodatosFiscales2 As String = ""
        Public Const TextodatosFiscales3 As String = ""
        Public Const TextodatosFiscales4 As String = ""
        Public Const TextodatosFiscales5 As String = ""
        Public Const TextodatosFiscales6 As String = ""
        Public Const TextodatosFiscales7 As String = ""
        Public Const TextodatosFiscales8 As String = ""
    End Class

    Private Class EmpresaFactura
        Public Const StrGEMPRESAFACTURA As String = ""
    End Class

    Private Class ConfigurarImpresoras
        Public Const StrGCONFIGIMPRESORAS As String = ""
    End Class

    ''' <summary>
    ''' The clicked line of the layout is the one tmrResalto makes blink; the one clicked before gets
    ''' its colour back.
    ''' </summary>
    Private Sub Linea_Click(sender As Object, e As EventArgs) Handles ct_datos_0.Click, ct_datos_1.Click, ct_datos_2.Click, ct_datos_3.Click, ct_datos_4.Click, ct_datos_5.Click, ct_datos_6.Click, ct_datos_7.Click, ct_datos_8.Click, ct_datos_9.Click, ct_datos_10.Click, ct_datos_11.Click, ct_datos_12.Click, ct_datos_13.Click, ct_datos_14.Click, ct_datos_15.Click, ct_datos_16.Click, ct_datos_17.Click, ct_datos_18.Click, ct_datos_19.Click, ct_datos_20.Click, lbl_datos_0.Click, lbl_datos_1.Click, lbl_datos_2.Click, lbl_datos_3.Click, lbl_datos_4.Click, lbl_datos_5.Click, lbl_datos_6.Click, lbl_datos_7.Click, lbl_datos_8.Click, lbl_datos_9.Click, lbl_datos_10.Click, lbl_datos_11.Click, lbl_datos_12.Click, lbl_datos_13.Click, lbl_datos_20.Click, lbl_datos_21.Click
        If etiqueta IsNot Nothing Then etiqueta.BackColor = col.ObtenercolorTextBox
        etiqueta = CType(sender, TextBox)
        tmrResalto.Enabled = True
    End Sub

End Class

' Hidden holders the design screen's fields start from (a highlighted line and a loading flag): empty.
Friend Class frmrestaurar
    Public Shared ReadOnly etiqueta As TextBox = Nothing
End Class

Friend Class frm_Temporizador
    Inherits Form
    Public Cargando As Boolean = False
End Class

Namespace Global.Configuracion
    ' The settings module of the configuration screens as the printing screens read it: hidden values.
    ' It stands here, not in Configuracion, because 039 references this part (its screens open 022's).
    Friend Module modConfiguracion
        Friend Const FACTURA_DIRECTA As String = ""
        Friend Const mostrar_ayuda As Boolean = False
    End Module
End Namespace
