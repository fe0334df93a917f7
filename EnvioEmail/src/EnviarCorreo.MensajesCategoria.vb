Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports Utilidades.Utilidades

Partial Public Class EnviarCorreo

#Region "Variables Privadas"

#End Region

#Region "Metodos Privados"

	''' <summary>
	''' Checks an address's shape and builds three message bodies, each by filling a string array in
	''' slot order and joining it with String.Concat. IsValidEmail splits the address at "@" and at
	''' ".", and warns the user on rejection. BuildMessageHeader fills one slot through
	''' MapCategoryLabel. Each builder then appends GetSignature and the same three closing texts,
	''' so the three share one tail.
	''' </summary>
	Private Function IsValidEmail(ByVal dato As String) As Boolean
		Dim result As Boolean = False
		' dato must not be Nothing, since its Length is read first.
		If dato.Length > 4 Then
			If dato.Contains("@") Then
				Dim parte1 As String = Split(dato, "@")(1)
				Dim parte2 As String = Split(dato, "@")(0)
				If parte1.Length > 3 And parte2.Length > 0 Then
					If parte1.Contains(".") Then
						If Split(parte1, ".")(1).Length > 1 And Split(parte1, ".")(0).Length > 0 Then
							result = True
						End If
					End If
				End If
			End If
		End If
		' Every rejection shows the warning here, so callers only need to check the result.
		If result = False Then MsgBox(s113, MsgBoxStyle.Critical, s114)
		Return result
	End Function

	Private Function BuildMessageHeader(ByVal nombre As String, ByVal tipo As String, ByVal detalle As String) As String
		' Slot order is the order of the message text. Changing an index reorders the message.
		Dim correoLineas(0 To 10) As String
		correoLineas(0) = s561
		correoLineas(1) = nombre
		correoLineas(2) = s1336
		correoLineas(3) = tipo
		correoLineas(4) = s1307
		correoLineas(5) = tipo
		correoLineas(6) = s948
		correoLineas(7) = MapCategoryLabel(tipo)
		correoLineas(8) = s1093
		correoLineas(9) = detalle
		correoLineas(10) = s1454
		' All three builders end with the same signature and closing sequence.
		Return String.Concat(correoLineas) & GetSignature() & s1110 & s1145 & s1244
	End Function

	Private Function MapCategoryLabel(ByVal tipo As String) As String
		Dim output As String = ""
		Select Case UCase(tipo)
			Case ""
				output = ""
			Case ""
				output = ""
			Case ""
				output = ""
			Case ""
				output = ""
			Case ""
				output = ""
			Case ""
				output = ""
			Case ""
				output = ""
			Case ""
				output = ""
			Case ""
				output = ""
			Case ""
				output = ""
			Case ""
				output = ""
			Case ""
				output = ""
			Case ""
				output = ""
			Case ""
				output = ""
			Case ""
				output = ""
			Case ""
				output = ""
		End Select
		Return output
	End Function

	''' <summary>
	''' Same frame as BuildMessageHeader, but with 13 slots; tipo and referencia are each written
	''' into two slots, so both appear twice in the text.
	''' </summary>
	Private Function BuildMessageBody(ByVal nombre As String, ByVal referencia As String, ByVal tipo As String, ByVal detalle As String) As String
		Dim correoLineas(0 To 12) As String
		correoLineas(0) = s561
		correoLineas(1) = nombre
		correoLineas(2) = ""
		correoLineas(3) = tipo
		correoLineas(4) = ""
		correoLineas(5) = referencia
		correoLineas(6) = ""
		correoLineas(7) = tipo
		correoLineas(8) = ""
		correoLineas(9) = referencia
		correoLineas(10) = ""
		correoLineas(11) = detalle
		correoLineas(12) = s1454
		Return String.Concat(correoLineas) & GetSignature() & s1110 & s1145 & s1244
	End Function

	Private Function BuildMessageFooter(ByVal nombre As String, ByVal referencia As String, ByVal tipo As String, ByVal detalle As String) As String
		' Only nombre and detalle reach the five slots, between the opening and closing fixed
		' texts.
		Dim correoLineas(0 To 4) As String
		correoLineas(0) = s561
		correoLineas(1) = nombre
		correoLineas(2) = ""
		correoLineas(3) = detalle
		correoLineas(4) = s1454
		Return String.Concat(correoLineas) & GetSignature() & s1110 & s1145 & s1244
	End Function

#End Region
End Class
