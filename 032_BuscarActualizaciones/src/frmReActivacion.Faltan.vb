' Lo que la oferta de reactivación (frmReActivacion) lee y ningún archivo tiene.

Module ConstantesReActivacion
    ' Los dos descuentos de la oferta: el mayor con el vale del 50 (picDescuento50, msg_RacoCupoAct50), el
    ' menor con el del 30 (picDescuento30, msg_RacoCupoAct30).
    Friend Const DESCUENTO_MAYOR As Integer = 50
    Friend Const DESCUENTO_MENOR As Integer = 30

    ' Sustitutos con el valor vacío de textos y valores que el programa oculta: el final de las consultas y
    ' altas de TICKETS (FacturacionElectronicaPV pone un texto oculto en el mismo sitio de las suyas) y los
    ' días de licencia que se suman a la fecha de instalación (041 suma valores ocultos del mismo modo).
    Friend Const vb_Cadena As String = ""
    Friend Const vb_Fecha As String = ""
    Friend Const FECHA_CADUCIDAD As Integer = 0
End Module

''' <summary>
''' Sustituto con valores vacíos: el equipo y la tienda con que la oferta abre su propia conexión (nadie
''' la abre así) y la consulta del nombre del negocio (LETREROS), textos que el programa no da.
''' </summary>
Friend NotInheritable Class c_BD
    Friend Const disco_num As String = ""
    Friend Const proc As String = ""
    Friend Const tienda As String = ""
    Friend Const SerieProg As String = ""
End Class

Partial Public Class frmReActivacion

    ''' <summary>
    ''' Tras los colores del tema, las etiquetas dejan ver el color de su marco (como Label5 sobre el
    ''' degradado de frDescuento).
    ''' </summary>
    Private Sub colorForm_Frames_Y_Etiquetas()
        EtiquetasTransparentes(Me)
    End Sub

    Private Sub EtiquetasTransparentes(ByVal marco As Control)
        For Each c As Control In marco.Controls
            If TypeOf c Is Label Then
                c.BackColor = Color.Transparent
            ElseIf c.HasChildren Then
                EtiquetasTransparentes(c)
            End If
        Next
    End Sub

End Class
