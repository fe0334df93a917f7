' Builds the licence identity for a program identifier: a display name, a company tax code and an
' installation number. A prefix check first chooses the name's edition label. An exact,
' case-insensitive Select Case then picks the client number and the code handed to
' ObtenerNumeroInstalacion, together with Principal.bd and the version. Any identifier without its
' own case falls back to Cliente 13. Every path assigns all three ByRef outputs.
Imports ComprobacionQR
Imports System.Security.Cryptography.X509Certificates
Imports Microsoft.Reporting.WinForms
Imports Newtonsoft.Json
Imports System.Web
Imports System.Net.Http
Imports System.Net.Http.Headers

Partial Public Module FuncionesComunes

	''' <summary>
	''' prepara la llamada para la obtencion de los determinados datos de licencia y parametros iniciales
	''' </summary>
	''' <param name="nomPrograma">nombre del programa</param>
	''' <param name="nombre">variable donde se guardara el nombre de la empresa</param>
	''' <param name="numeroInstalacion">variable donde se almacenara el numero de instalacion de la licencia</param>
	''' <param name="cifEmpresa">variable donde se guardara el cif de la empresa</param>
	''' <param name="versionProg">version del programa</param>
	Public Sub ObtenerLicenciaProgramaVeriFactu(nomPrograma As String, ByRef nombre As String, ByRef numeroInstalacion As String, ByRef cifEmpresa As String, versionProg As String)
		' This is the default label when no prefix below matches. For example, "cliente05a" yields
		' "VeriFactu Cliente 05".
		Dim nombrePrograma As String = "VeriFactu"
		' The label depends on prefixes, while the Select Case below needs exact matches, so
		' "programa_a2" gets "(Renovada)" but still falls to Case Else. nomPrograma must not be
		' Nothing, because ToLower would throw. Or evaluates every operand.
		If nomPrograma.ToLower().StartsWith("programa_a") Or nomPrograma.ToLower().StartsWith("programa_b") Or nomPrograma.ToLower().StartsWith("programa_c") Then
			nombrePrograma = "VeriFactu (Renovada)"
		ElseIf nomPrograma.ToLower().StartsWith("programa_d") Then
			nombrePrograma = "VeriFactu (Online)"
		End If
		' Lowercasing makes the match case-insensitive, but the text is not trimmed, so a trailing
		' space drops the value to Case Else. For example, "Cliente02D" becomes "cliente02d",
		' which gives Cliente 02 and code 600000002.
		Select Case nomPrograma.ToLower()
			Case "cliente01a", "cliente01b", "cliente01c"
				nombre = nombrePrograma & " Cliente 01"
				cifEmpresa = "00000000T"
				' Each branch passes its own nine-digit code here; only Cliente 13 is reachable
				' through two paths.
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000001", versionProg)
			Case "cliente02a", "cliente02b", "cliente02c", "cliente02d"
				nombre = nombrePrograma & " Cliente 02"
				cifEmpresa = "00000000T"
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000002", versionProg)
			Case "cliente03a", "cliente03b", "cliente03c"
				nombre = nombrePrograma & " Cliente 03"
				cifEmpresa = "00000000T"
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000003", versionProg)
			Case "cliente04a", "cliente04b", "cliente04c"
				nombre = nombrePrograma & " Cliente 04"
				cifEmpresa = "00000000T"
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000004", versionProg)
			Case "cliente05a", "cliente05b", "cliente05c"
				nombre = nombrePrograma & " Cliente 05"
				cifEmpresa = "00000000T"
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000005", versionProg)
			Case "cliente06a", "cliente06b", "cliente06c"
				nombre = nombrePrograma & " Cliente 06"
				cifEmpresa = "00000000T"
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000006", versionProg)
			Case "cliente07a", "cliente07b", "cliente07c"
				nombre = nombrePrograma & " Cliente 07"
				cifEmpresa = "00000000T"
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000007", versionProg)
			Case "cliente08a", "cliente08b", "cliente08c"
				nombre = nombrePrograma & " Cliente 08"
				cifEmpresa = "00000000T"
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000008", versionProg)
			Case "cliente09a", "cliente09b", "cliente09c"
				nombre = nombrePrograma & " Cliente 09"
				cifEmpresa = "00000000T"
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000009", versionProg)
			Case "cliente10a", "cliente10b"
				nombre = nombrePrograma & " Cliente 10"
				cifEmpresa = "00000000T"
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000010", versionProg)
			Case "cliente11a", "cliente11b"
				nombre = nombrePrograma & " Cliente 11"
				cifEmpresa = "00000000T"
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000011", versionProg)
			Case "cliente12a", "cliente12b", "cliente12c"
				nombre = nombrePrograma & " Cliente 12"
				cifEmpresa = "00000000T"
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000012", versionProg)
			' Here "programa_a" shares this branch. Combined with the prefix rule, the name
			' becomes "VeriFactu (Renovada) Cliente 13".
			Case "cliente13a", "programa_a", "cliente13c"
				nombre = nombrePrograma & " Cliente 13"
				cifEmpresa = "00000000T"
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000013", versionProg)
			' Here "programa_c" maps to Cliente 14, giving "VeriFactu (Renovada) Cliente 14" and
			' code 600000014.
			Case "programa_c", "cliente14b", "cliente14c"
				nombre = nombrePrograma & " Cliente 14"
				cifEmpresa = "00000000T"
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000014", versionProg)
			Case "cliente15a", "cliente15b", "cliente15c"
				nombre = nombrePrograma & " Cliente 15"
				cifEmpresa = "00000000T"
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000015", versionProg)
			Case "cliente16a", "cliente16b", "cliente16c"
				nombre = nombrePrograma & " Cliente 16"
				cifEmpresa = "00000000T"
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000016", versionProg)
			Case "cliente17a", "cliente17b", "cliente17c"
				nombre = nombrePrograma & " Cliente 17"
				cifEmpresa = "00000000T"
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000017", versionProg)
			' This branch catches "programa_b", "programa_d" and every other unlisted value. For
			' example, "programa_d" ends as "VeriFactu (Online) Cliente 13" with code 600000013,
			' the same as the explicit Cliente 13 branch.
			Case Else
				nombre = nombrePrograma & " Cliente 13"
				cifEmpresa = "00000000T"
				numeroInstalacion = ObtenerNumeroInstalacion(Principal.bd, "600000013", versionProg)
		End Select
	End Sub


End Module
