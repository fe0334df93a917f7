Partial Public Module FuncionesComunes

#Region "TRASPASADAS DE FUNCIONESGLOBALFE"

    ''' <summary>
    ''' Fills nombre, licencia and cifEmpresa for a recognised program name. When no Case matches,
    ''' none of the three is assigned, so the caller keeps whatever values it passed in. nomPrograma
    ''' must not be Nothing, because ToLower is called on it.
    ''' </summary>
    Public Sub ObtenerLicenciaPrograma(ByVal nomPrograma As String, ByRef nombre As String, ByRef licencia As String, ByRef cifEmpresa As String, UsarServidorPruebas As Boolean, provincia As String)
        ' The name is lowercased before matching, so "Evterio" and "EVTERIO" both reach the
        ' "evterio" branch. Every Case label must be written in lower case, or it can never
        ' match.
        Select Case nomPrograma.ToLower
            ' Select Case tests the labels from top to bottom and runs only the first one that
            ' matches. A label added a second time would leave the later branch unreachable.
            ' Labels match whole strings only, so "nexo" and "gruponexo" reach different branches
            ' and get different licences.
            Case "facturarepuestos"
                ' This is the only branch that assigns nombre before licencia. The order of the
                ' three outputs does not matter, because none of them is read inside the Sub. Each
                ' is only written for the caller.
                nombre = "Factura Repuestos"
                licencia = "LICENCIA_01"
                ' The general test licence is set before the province check, so a Guadalajara test
                ' licence further down replaces it.
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_01"
                ' For any given branch, cifEmpresa and nombre are the same in every mode and
                ' province. Only licencia responds to UsarServidorPruebas and provincia.
                cifEmpresa = "A00000000"
                ' provincia is read only in branches that have this block. There it must not be
                ' Nothing, because Length is read before the comparison, and an empty string skips
                ' the block. For example, "evterio" with UsarServidorPruebas True and provincia
                ' equal to ConstantesREST.GUADALAJARA yields "LICENCIA_GUADALAJARA_02". With False
                ' it yields "LICENCIA_02", so the province matters only when testing.
                If provincia.Length > 0 Then
                    ' provincia is compared exactly as passed, without the ToLower that
                    ' nomPrograma gets. Its spelling must therefore match
                    ' ConstantesREST.GUADALAJARA under the module's string comparison rules, or
                    ' the test override is skipped and the general test licence stays.
                    If provincia = ConstantesREST.GUADALAJARA Then
                        ' Outside testing, Guadalajara gets the same production licence as every
                        ' other province.
                        If UsarServidorPruebas Then
                            ' Each Guadalajara test licence has the same two-digit suffix as its
                            ' branch's production licence, here 01. When adding or renumbering a
                            ' program, keep the three licence strings in a branch in step.
                            licencia = "LICENCIA_GUADALAJARA_01"
                        End If
                    End If
                End If
            Case "evterio"
                ' In every branch the production licence is assigned first and the test licence
                ' second. If the two lines were swapped, the production value would overwrite the
                ' test value, and UsarServidorPruebas would have no effect on licencia.
                licencia = "LICENCIA_02"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_02"
                nombre = "Distribuidor 02"
                cifEmpresa = "A00000000"
                If provincia.Length > 0 Then
                    If provincia = ConstantesREST.GUADALAJARA Then
                        If UsarServidorPruebas Then
                            licencia = "LICENCIA_GUADALAJARA_02"
                        End If
                    End If
                End If
            ' This branch has three possible results. Production gives LICENCIA_03. Testing with
            ' any other provincia, including an empty one, gives LICENCIA_PRUEBAS_03. Testing with
            ' ConstantesREST.GUADALAJARA gives LICENCIA_GUADALAJARA_03.
            Case "teldanex"
                licencia = "LICENCIA_03"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_03"
                nombre = "Distribuidor 03"
                cifEmpresa = "A00000000"
                If provincia.Length > 0 Then
                    If provincia = ConstantesREST.GUADALAJARA Then
                        If UsarServidorPruebas Then
                            licencia = "LICENCIA_GUADALAJARA_03"
                        End If
                    End If
                End If
            ' This branch has no Guadalajara block, so in testing a Guadalajara caller gets the
            ' general "LICENCIA_PRUEBAS_04". The same holds for every branch without that block.
            Case "lorlatro"
                ' Branches without the Guadalajara block never read provincia. So a Nothing
                ' provincia passes through this branch and the others like it, but it fails on
                ' Length in branches that have the block.
                licencia = "LICENCIA_04"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_04"
                nombre = "Distribuidor 04"
                cifEmpresa = "B00000000"
            ' "alnovo" and "gallavanssl" have the same shape as "lorlatro": tax ID "B00000000" and
            ' no province check. Here nombre and cifEmpresa depend only on the name, and licencia
            ' depends only on the test flag.
            Case "alnovo"
                licencia = "LICENCIA_05"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_05"
                nombre = "Distribuidor 05"
                cifEmpresa = "B00000000"
            Case "gallavanssl"
                licencia = "LICENCIA_06"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_06"
                nombre = "Distribuidor 06"
                cifEmpresa = "B00000000"
            ' Here nombre is "Remoto" rather than a numbered "Distribuidor" name, and "norrorix"
            ' below also breaks that pattern. In the other branches, the number in nombre equals
            ' the licence suffix, e.g. "Distribuidor 05" with LICENCIA_05.
            Case "remoto"
                licencia = "LICENCIA_07"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_07"
                nombre = "Remoto"
                cifEmpresa = "A00000000"
                If provincia.Length > 0 Then
                    If provincia = ConstantesREST.GUADALAJARA Then
                        If UsarServidorPruebas Then
                            licencia = "LICENCIA_GUADALAJARA_07"
                        End If
                    End If
                End If
            ' For "fennoria", testing in Guadalajara gives LICENCIA_GUADALAJARA_08 and testing
            ' elsewhere gives LICENCIA_PRUEBAS_08. With UsarServidorPruebas False, every province
            ' gets LICENCIA_08.
            Case "fennoria"
                licencia = "LICENCIA_08"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_08"
                nombre = "Distribuidor 08"
                cifEmpresa = "A00000000"
                If provincia.Length > 0 Then
                    If provincia = ConstantesREST.GUADALAJARA Then
                        If UsarServidorPruebas Then
                            licencia = "LICENCIA_GUADALAJARA_08"
                        End If
                    End If
                End If
            Case "norrorix"
                licencia = "LICENCIA_09"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_09"
                nombre = "Referencia: C"
                cifEmpresa = "A00000000"
                If provincia.Length > 0 Then
                    If provincia = ConstantesREST.GUADALAJARA Then
                        If UsarServidorPruebas Then
                            licencia = "LICENCIA_GUADALAJARA_09"
                        End If
                    End If
                End If
            ' Although the names overlap, this branch and "gruponexo" are unrelated in their
            ' output. "nexo" gets suffix 10, tax ID "A00000000" and a Guadalajara override.
            ' "gruponexo" gets suffix 15, tax ID "B00000000" and no override.
            Case "nexo"
                licencia = "LICENCIA_10"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_10"
                nombre = "Distribuidor 10"
                cifEmpresa = "A00000000"
                If provincia.Length > 0 Then
                    If provincia = ConstantesREST.GUADALAJARA Then
                        If UsarServidorPruebas Then
                            licencia = "LICENCIA_GUADALAJARA_10"
                        End If
                    End If
                End If
            Case "dalmenia"
                licencia = "LICENCIA_11"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_11"
                nombre = "Distribuidor 11"
                cifEmpresa = "A00000000"
                If provincia.Length > 0 Then
                    If provincia = ConstantesREST.GUADALAJARA Then
                        If UsarServidorPruebas Then
                            licencia = "LICENCIA_GUADALAJARA_11"
                        End If
                    End If
                End If
            ' Suffix 12 is also used by "eltetor". A licencia value alone therefore cannot tell
            ' which of these two program names was passed in.
            Case "grupoixtarel"
                licencia = "LICENCIA_12"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_12"
                nombre = "Distribuidor 12"
                cifEmpresa = "A00000000"
                If provincia.Length > 0 Then
                    If provincia = ConstantesREST.GUADALAJARA Then
                        If UsarServidorPruebas Then
                            licencia = "LICENCIA_GUADALAJARA_12"
                        End If
                    End If
                End If
            ' This name yields exactly the same nombre, licencia and cifEmpresa as "grupoixtarel"
            ' in every mode and province. Editing only one of the two branches makes them differ.
            Case "eltetor"
                licencia = "LICENCIA_12"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_12"
                nombre = "Distribuidor 12"
                cifEmpresa = "A00000000"
                If provincia.Length > 0 Then
                    If provincia = ConstantesREST.GUADALAJARA Then
                        If UsarServidorPruebas Then
                            licencia = "LICENCIA_GUADALAJARA_12"
                        End If
                    End If
                End If
            ' Licence suffixes run from 01 to 33 with no gaps, one per label, and 12 is the only
            ' suffix that two labels share. After "eltetor" the numbering resumes at 13.
            Case "altatro"
                licencia = "LICENCIA_13"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_13"
                nombre = "Distribuidor 13"
                cifEmpresa = "A00000000"
                If provincia.Length > 0 Then
                    If provincia = ConstantesREST.GUADALAJARA Then
                        If UsarServidorPruebas Then
                            licencia = "LICENCIA_GUADALAJARA_13"
                        End If
                    End If
                End If
            Case "evvoro"
                licencia = "LICENCIA_14"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_14"
                nombre = "Distribuidor 14"
                cifEmpresa = "A00000000"
                If provincia.Length > 0 Then
                    If provincia = ConstantesREST.GUADALAJARA Then
                        If UsarServidorPruebas Then
                            licencia = "LICENCIA_GUADALAJARA_14"
                        End If
                    End If
                End If
            ' This branch has no Guadalajara block. A testing call with provincia equal to
            ' ConstantesREST.GUADALAJARA gets LICENCIA_PRUEBAS_15, not a Guadalajara licence.
            Case "gruponexo"
                licencia = "LICENCIA_15"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_15"
                nombre = "Distribuidor 15"
                cifEmpresa = "B00000000"
            Case "belrevo"
                licencia = "LICENCIA_16"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_16"
                nombre = "Distribuidor 16"
                cifEmpresa = "A00000000"
                If provincia.Length > 0 Then
                    If provincia = ConstantesREST.GUADALAJARA Then
                        If UsarServidorPruebas Then
                            licencia = "LICENCIA_GUADALAJARA_16"
                        End If
                    End If
                End If
            ' Neighbouring branches differ in whether they have the Guadalajara block: "belrevo"
            ' above and "solmevel" below have it, and this one does not. Copying the nearest Case
            ' as a template for a new program can add or drop the override by accident.
            Case "syrotro"
                licencia = "LICENCIA_17"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_17"
                nombre = "Distribuidor 17"
                cifEmpresa = "B00000000"
            Case "solmevel"
                licencia = "LICENCIA_18"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_18"
                nombre = "Distribuidor 18"
                cifEmpresa = "A00000000"
                If provincia.Length > 0 Then
                    If provincia = ConstantesREST.GUADALAJARA Then
                        If UsarServidorPruebas Then
                            licencia = "LICENCIA_GUADALAJARA_18"
                        End If
                    End If
                End If
            ' "dorberel" follows the full pattern. It gives LICENCIA_19 in production,
            ' LICENCIA_PRUEBAS_19 when testing outside Guadalajara, and LICENCIA_GUADALAJARA_19
            ' when testing in Guadalajara.
            Case "dorberel"
                licencia = "LICENCIA_19"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_19"
                nombre = "Distribuidor 19"
                cifEmpresa = "A00000000"
                If provincia.Length > 0 Then
                    If provincia = ConstantesREST.GUADALAJARA Then
                        If UsarServidorPruebas Then
                            licencia = "LICENCIA_GUADALAJARA_19"
                        End If
                    End If
                End If
            ' This branch shares tax ID "A00000000" with most branches that have the Guadalajara
            ' override, but has no override itself. Whether a branch has the block does not follow
            ' from its tax ID.
            Case "qualaren"
                licencia = "LICENCIA_20"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_20"
                nombre = "Distribuidor 20"
                cifEmpresa = "A00000000"
            Case "zenrobexlas"
                licencia = "LICENCIA_21"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_21"
                nombre = "Distribuidor 21"
                cifEmpresa = "A00000000"
                If provincia.Length > 0 Then
                    If provincia = ConstantesREST.GUADALAJARA Then
                        If UsarServidorPruebas Then
                            licencia = "LICENCIA_GUADALAJARA_21"
                        End If
                    End If
                End If
            ' As in the other branches with the block, all three province conditions must hold
            ' before LICENCIA_GUADALAJARA_22 replaces the licence: a non-empty provincia, a match
            ' with ConstantesREST.GUADALAJARA, and test mode.
            Case "dorratia"
                licencia = "LICENCIA_22"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_22"
                nombre = "Distribuidor 22"
                cifEmpresa = "A00000000"
                If provincia.Length > 0 Then
                    If provincia = ConstantesREST.GUADALAJARA Then
                        If UsarServidorPruebas Then
                            licencia = "LICENCIA_GUADALAJARA_22"
                        End If
                    End If
                End If
            ' Here "rioja" is a program label matched against nomPrograma, not a province.
            ' provincia is not consulted in this branch, so the result does not depend on it.
            Case "rioja"
                licencia = "LICENCIA_23"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_23"
                nombre = "Distribuidor 23"
                cifEmpresa = "B00000000"
            ' programa01 to programa06 map in order to suffixes 24 to 29. For example,
            ' "programa03" gives LICENCIA_26, or LICENCIA_PRUEBAS_26 in test mode, and every
            ' province gets the same result.
            Case "programa01"
                licencia = "LICENCIA_24"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_24"
                nombre = "Distribuidor 24"
                cifEmpresa = "B00000000"
            Case "programa02"
                licencia = "LICENCIA_25"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_25"
                nombre = "Distribuidor 25"
                cifEmpresa = "B00000000"
            Case "programa03"
                licencia = "LICENCIA_26"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_26"
                nombre = "Distribuidor 26"
                cifEmpresa = "B00000000"
            Case "programa04"
                licencia = "LICENCIA_27"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_27"
                nombre = "Distribuidor 27"
                cifEmpresa = "B00000000"
            Case "programa05"
                licencia = "LICENCIA_28"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_28"
                nombre = "Distribuidor 28"
                cifEmpresa = "B00000000"
            Case "programa06"
                licencia = "LICENCIA_29"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_29"
                nombre = "Distribuidor 29"
                cifEmpresa = "B00000000"
            ' "ralnoto" breaks the run of "B00000000" branches without a province check. Testing
            ' in Guadalajara here gives LICENCIA_GUADALAJARA_30.
            Case "ralnoto"
                licencia = "LICENCIA_30"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_30"
                nombre = "Distribuidor 30"
                cifEmpresa = "B00000000"
                ' This is the only branch with tax ID "B00000000" that switches to a Guadalajara
                ' test licence.
                If provincia.Length > 0 Then
                    If provincia = ConstantesREST.GUADALAJARA Then
                        If UsarServidorPruebas Then
                            licencia = "LICENCIA_GUADALAJARA_30"
                        End If
                    End If
                End If
            ' From here to the end, every branch uses "B00000000" and has no province check, so
            ' provincia has no effect on these names in any mode.
            Case "quavonor"
                licencia = "LICENCIA_31"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_31"
                nombre = "Distribuidor 31"
                cifEmpresa = "B00000000"
            ' "elmerio" gives LICENCIA_32 in production and LICENCIA_PRUEBAS_32 in testing,
            ' whatever provincia is passed, Nothing included.
            Case "elmerio"
                licencia = "LICENCIA_32"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_32"
                nombre = "Distribuidor 32"
                cifEmpresa = "B00000000"
            ' A new program needs its own Case that sets all three outputs. Any output it leaves
            ' unassigned keeps the caller's incoming value.
            Case "dorritec"
                licencia = "LICENCIA_33"
                If UsarServidorPruebas Then licencia = "LICENCIA_PRUEBAS_33"
                nombre = "Distribuidor 33"
                cifEmpresa = "B00000000"
        End Select
    End Sub



#End Region


End Module
