' Translates one string into another: GetText walks an ordered list of string pairs, each side
' fetched at call time from StringTable2.GetString by an integer key, and returns the partner of
' the first label equal to its input. The module also exposes two-digit code strings as Friend
' constants for use elsewhere in the assembly. No state is kept between calls, so GetText can be
' called in any order, and its answers depend only on what StringTable2 returns for the keys.
Imports ServicioCorreos
Namespace Global.CodeLookup
Module StringTable


    ''' <summary>
    ''' Each constant's value is exactly the two digits in its name, and they are declared out of
    ''' numeric order (for example Code53 before Code52, Code45 after Code57), so look one up by
    ''' name rather than by its place in the list.
    ''' </summary>
    Friend Const Code08 As String = "08" 'Session
    Friend Const Code09 As String = "09" 'regimenfactura
    Friend Const Code10 As String = "10" 'tipoescrptfactura
    Friend Const Code11 As String = "11" 'tipofacturac
    Friend Const Code14 As String = "14" 'escritura
    Friend Const Code18 As String = "18" 'precolum
    Friend Const Code19 As String = "19" 'resulbusq
    Friend Const Code25 As String = "25" 'ocupaci
    Friend Const Code26 As String = "26" 'multrifi
    Friend Const Code27 As String = "27" 'nivtrfici
    Friend Const Code28 As String = "28" 'causades
    Friend Const Code29 As String = "29" 'causadni
    Friend Const Code50 As String = "50" 'documentos
    Friend Const Code51 As String = "51" 'productos
    Friend Const Code53 As String = "53" 'facturasCompra
    Friend Const Code52 As String = "52" 'facturasVenta
    Friend Const Code54 As String = "54" 'recepciones
    Friend Const Code58 As String = "58" 'Imputaciones compra
    Friend Const Code56 As String = "56" 'liquidacion
    Friend Const Code55 As String = "55" 'facturassalientes
    Friend Const Code57 As String = "57" 'facturasentradas
    Friend Const Code45 As String = "45"
    Friend Const Code59 As String = "59" 'productosLote
    Friend Const Code43 As String = "43"
    Friend Const Code89 As String = "89"
    Friend Const Code90 As String = "90"
    Friend Const Code44 As String = "44"
    Friend Const Code91 As String = "91" 'configcorreos
    Friend Const Code69 As String = "69"
    Friend Const Code70 As String = "70"
    Friend Const Code71 As String = "71"
    Friend Const Code72 As String = "72"
    Friend Const Code73 As String = "73"
    Friend Const Code74 As String = "74"
    Friend Const Code75 As String = "75"
    Friend Const Code76 As String = "76"
    Friend Const Code77 As String = "77"
    Friend Const Code78 As String = "78"
    Friend Const Code79 As String = "79"
    Friend Const Code87 As String = "87"
    Friend Const Code88 As String = "88"
    Friend Const Code20 As String = "20" 'anexo
    Friend Const Code22 As String = "22" 'devengo
    Friend Const Code86 As String = "86" 'Documento
    Friend Const Code92 As String = "92" ' ConfigCorreos

    ''' <summary>
    ''' Returns the mapped string for valor, or the empty string when no label matches. Labels and
    ''' results are both read through StringTable2.GetString on every call, so nothing is cached
    ''' here and each lookup costs up to one GetString call per label tested plus one for the
    ''' result.
    ''' </summary>
    Friend Function GetText(ByVal valor As String) As String
        ' The starting value is what the caller gets back for any input that matches no Case.
        Dim resultado As String = ""
        Dim clave As String = valor

        ' VB tests the Case labels top to bottom and stops at the first equal one, so if two keys
        ' ever yield the same label, only the earlier branch can be reached; string equality
        ' follows the Option Compare setting in effect.
        Select Case clave
            ' Result keys rise by 5 per branch, from 141880 here to 142095 in the last branch,
            ' while the label keys follow no order; the whole mapping lives in these
            ' label-to-result pairings.
            Case StringTable2.GetString(105639)
                resultado = StringTable2.GetString(141880)

            Case StringTable2.GetString(105705)
                resultado = StringTable2.GetString(141885)

            Case StringTable2.GetString(105781)
                resultado = StringTable2.GetString(141890)

            Case StringTable2.GetString(89964)
                resultado = StringTable2.GetString(141895)

            Case StringTable2.GetString(89926)
                resultado = StringTable2.GetString(141900)

            Case StringTable2.GetString(89947)
                resultado = StringTable2.GetString(141905)

            Case StringTable2.GetString(89971)
                resultado = StringTable2.GetString(141910)

            Case StringTable2.GetString(89988)
                resultado = StringTable2.GetString(141915)

            Case StringTable2.GetString(90009)
                resultado = StringTable2.GetString(141920)

            Case StringTable2.GetString(114085)
                resultado = StringTable2.GetString(141925)

            Case StringTable2.GetString(132531)
                resultado = StringTable2.GetString(141930)

            Case StringTable2.GetString(132558)
                resultado = StringTable2.GetString(141935)

            Case StringTable2.GetString(90086)
                resultado = StringTable2.GetString(141940)

            Case StringTable2.GetString(90067)
                resultado = StringTable2.GetString(141945)

            Case StringTable2.GetString(90107)
                resultado = StringTable2.GetString(141950)

            Case StringTable2.GetString(141778)
                resultado = StringTable2.GetString(141955)

            Case StringTable2.GetString(90149)
                resultado = StringTable2.GetString(141960)

            Case StringTable2.GetString(90160)
                resultado = StringTable2.GetString(141965)

            ' Two different labels share one branch, so either input yields the same result read
            ' from key 141970.
            Case StringTable2.GetString(141799), StringTable2.GetString(141810)
                resultado = StringTable2.GetString(141970)

            Case StringTable2.GetString(132585)
                resultado = StringTable2.GetString(141975)

            Case StringTable2.GetString(132608)
                resultado = StringTable2.GetString(141980)

            Case StringTable2.GetString(132633)
                resultado = StringTable2.GetString(141985)

            Case StringTable2.GetString(132658)
                resultado = StringTable2.GetString(141990)

            Case StringTable2.GetString(132689)
                resultado = StringTable2.GetString(141995)

            Case StringTable2.GetString(132783)
                resultado = StringTable2.GetString(142000)

            Case StringTable2.GetString(141829)
                resultado = StringTable2.GetString(142005)

            Case StringTable2.GetString(132712)
                resultado = StringTable2.GetString(142010)

            Case StringTable2.GetString(141844)
                resultado = StringTable2.GetString(142015)

            Case StringTable2.GetString(141861)
                resultado = StringTable2.GetString(142020)

            Case StringTable2.GetString(132733)
                resultado = StringTable2.GetString(142025)

            Case StringTable2.GetString(132810)
                resultado = StringTable2.GetString(142030)

            Case StringTable2.GetString(133204)
                resultado = StringTable2.GetString(142035)

            Case StringTable2.GetString(132866)
                resultado = StringTable2.GetString(142040)

            Case StringTable2.GetString(132897)
                resultado = StringTable2.GetString(142045)

            Case StringTable2.GetString(133187)
                resultado = StringTable2.GetString(142050)

            Case StringTable2.GetString(133017)
                resultado = StringTable2.GetString(142055)

            Case StringTable2.GetString(133127)
                resultado = StringTable2.GetString(142060)

            Case StringTable2.GetString(132982)
                resultado = StringTable2.GetString(142065)

            Case StringTable2.GetString(132924)
                resultado = StringTable2.GetString(142070)

            Case StringTable2.GetString(132835)
                resultado = StringTable2.GetString(142075)

            Case StringTable2.GetString(132953)
                resultado = StringTable2.GetString(142080)

            Case StringTable2.GetString(133044)
                resultado = StringTable2.GetString(142085)

            Case StringTable2.GetString(133069)
                resultado = StringTable2.GetString(142090)

            ' Last branch; an input matching none of the labels above falls through to the empty
            ' default.
            Case StringTable2.GetString(133158)
                resultado = StringTable2.GetString(142095)


        End Select


        ' Holds either the matched branch's string or the empty default set before the Select.
        Return resultado

    End Function



End Module
End Namespace
