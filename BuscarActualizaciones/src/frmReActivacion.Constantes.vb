' Lo que la oferta de reactivación (frmReActivacion) lee y ningún archivo tiene.

Module ConstantesReActivacion
    ' Los dos descuentos de la oferta: el mayor con el vale del 50 (picDescuento50, msg_RacoCupoAct50), el
    ' menor con el del 30 (picDescuento30, msg_RacoCupoAct30).
    Friend Const DESCUENTO_MAYOR As Integer = 50
    Friend Const DESCUENTO_MENOR As Integer = 30

    ' El final de la consulta y de la baja de TICKETS por disco: la condición ya termina en el disco y el
    ' procesador, no lleva nada más.
    Friend Const vb_Cadena As String = ""
    ' El final de la fila de activación que se da de alta en TICKETS: el texto de la consulta no lleva
    ' nombres de campo (la forma campo@valor de Insert_BD_Local), así que esa alta falla sea cual sea este
    ' valor (la solicitud ya se ha enviado y la baja de TICKETS ya se ha hecho).
    Friend Const vb_Fecha As String = ""
    ' Los días de la licencia que se suman a la fecha de instalación para mostrar su caducidad: los mismos
    ' que da por defecto el alta de la activación (041, LicenseManager.InsertActivationRecord).
    Friend Const FECHA_CADUCIDAD As Integer = 120
End Module

''' <summary>
''' El equipo y la tienda con que la oferta abre su propia conexión (nadie la abre así: sustitutos con el
''' valor vacío) y la consulta del nombre del negocio que pone por título (la columna LETREROS de los datos
''' de la empresa; quien la llama le añade el cliente y la tienda).
''' </summary>
Friend NotInheritable Class c_BD
    Friend Const disco_num As String = ""
    Friend Const proc As String = ""
    Friend Const tienda As String = ""
    Friend Const SerieProg As String = "SELECT LETREROS FROM datosempresa WHERE LETREROS IS NOT NULL"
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
