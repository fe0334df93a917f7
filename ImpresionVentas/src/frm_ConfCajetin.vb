' Loads the current terminal's saved port and printer settings from the terminales table and shows
' them on the form. The stored port is shown by checking a radio button. The printer string is
' matched against preset text boxes so that the matching panel is highlighted in ColorFoco. When
' no preset matches, the printer string is split into the editable custom boxes instead. The
' comparisons read the preset text boxes, so those boxes must hold their values before
' CargarConfiguracion runs.
Partial Public Class frm_ConfCajetin
    Inherits System.Windows.Forms.Form

    Private Sub CargarConfiguracion()
        ' Every panel is reset to ColorNieto first, so that only the panel chosen below ends up
        ' highlighted.
        Panel1.BackColor = ColorNieto
        Panel2.BackColor = ColorNieto
        Panel3.BackColor = ColorNieto
        Panel4.BackColor = ColorNieto
        Panel5.BackColor = ColorNieto
        Panel6.BackColor = ColorNieto
        Panel7.BackColor = ColorNieto
        Panel8.BackColor = ColorNieto
        Panel10.BackColor = ColorNieto
        Panel_SinImp.BackColor = ColorNieto

        ' Single quotes in terminal are doubled so that the id stays inside the SQL string
        ' literal, and only the first returned row is used.
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT datos_extra,impresora FROM terminales WHERE id_terminal='" & Replace(CStr(terminal), "'", "''") & "' ")
        If dtr.Read = True Then
            ' NULL columns become empty strings, so a terminal with nothing stored falls through
            ' to the USB branch at the end.
            Dim datos_ext As String = IIf(IsDBNull(dtr.Item("datos_extra")) = True, "", dtr.Item("datos_extra"))
            impresora = IIf(IsDBNull(dtr.Item("impresora")) = True, "", dtr.Item("impresora"))
            ' Split with a limit of 9 gives at most nine elements, and the last one keeps any
            ' remaining separators; for example, "a|b|c" gives three elements with UBound 2.
            Dim campos As String() = Split(impresora, "|", 9)
            ' Only exact port names check a button, so a "Cajón:" value leaves every port option
            ' unchanged.
            Select Case datos_ext
                Case "Com1"
                    opt_Com1.Checked = True
                Case "Com2"
                    opt_Com2.Checked = True
                Case "Com3"
                    opt_Com3.Checked = True
                Case "Com4"
                    opt_Com4.Checked = True
                Case "LPT1"
                    opt_LPT1.Checked = True
                Case "LPT2"
                    opt_LPT2.Checked = True
                Case "USB"
                    opt_USB.Checked = True
            End Select

            If datos_ext.Contains("Cajón:") = True Then
                opt_CajonSinImp.Checked = True
                ' "Cajón:" is six characters long, so Substring(6) keeps what follows the prefix;
                ' for example, "Cajón:COM2" gives "COM2".
                Me.txtPuerto.Text = dtr.Item("datos_extra").ToString.Substring(6)
                txtComando.Text = impresora
                Panel_SinImp.BackColor = ColorFoco
            ElseIf datos_ext = "Com1" Or datos_ext = "Com2" Or datos_ext = "Com3" Or datos_ext = "Com4" Then
                ' A match only highlights the preset panel, and no text box is changed.
                If dtr.Item("impresora") = TextBox1.Text & "|" & TextBox2.Text & "|" & TextBox3.Text & "|" & TextBox4.Text & "|" & TextBox5.Text Then
                    Panel1.BackColor = ColorFoco
                Else
                    If dtr.Item("impresora") = TextBox6.Text & "|" & TextBox7.Text & "|" & TextBox8.Text & "|" & TextBox9.Text & "|" & TextBox10.Text Then
                        Panel2.BackColor = ColorFoco
                    Else
                        ' Neither preset matched, so the stored value is treated as custom and its
                        ' fields are copied into the editable boxes.
                        Panel3.BackColor = ColorFoco
                        ' Indexes 1 to 4 are read only when the value has that many
                        ' "|"-separated fields.
                        TextBox11.Text = campos(0)
                        If UBound(campos) >= 1 Then TextBox12.Text = campos(1)
                        If UBound(campos) >= 2 Then TextBox13.Text = campos(2)
                        If UBound(campos) >= 3 Then TextBox14.Text = campos(3)
                        If UBound(campos) >= 4 Then TextBox15.Text = campos(4)
                    End If
                End If
            ElseIf datos_ext = "LPT1" Or datos_ext = "LPT2" Then
                ' This preset joins just three fields, so it matches only a stored value with
                ' exactly three parts.
                If dtr.Item("impresora") = TextBox26.Text & "|" & TextBox27.Text & "|" & TextBox28.Text Then
                    Panel4.BackColor = ColorFoco
                Else
                    If dtr.Item("impresora") = TextBox21.Text & "|" & TextBox22.Text & "|" & TextBox23.Text & "|" & TextBox24.Text & "|" & TextBox25.Text Then
                        Panel5.BackColor = ColorFoco
                    Else
                        Panel6.BackColor = ColorFoco
                        ' As in the COM case, a shorter value leaves the later boxes with whatever
                        ' they already held.
                        TextBox16.Text = campos(0)
                        If UBound(campos) >= 1 Then TextBox17.Text = campos(1)
                        If UBound(campos) >= 2 Then TextBox18.Text = campos(2)
                        If UBound(campos) >= 3 Then TextBox19.Text = campos(3)
                        If UBound(campos) >= 4 Then TextBox20.Text = campos(4)
                    End If
                End If
            Else
                'USB
                opt_USB.Checked = True
                ' Any datos_extra value other than the drawer, COM and LPT values reaches this
                ' branch, and an empty printer string selects Panel8 without any preset
                ' comparison.
                If impresora = "" Then
                    Panel8.BackColor = ColorFoco
                Else
                    If dtr.Item("impresora") = TextBox41.Text & "|" & TextBox42.Text & "|" & TextBox43.Text & "|" & TextBox44.Text & "|" & TextBox45.Text Then
                        Panel7.BackColor = ColorFoco
                    Else
                        Panel10.BackColor = ColorFoco
                        If IsDBNull(dtr.Item("impresora")) = True Then
                        Else
                            ' Given "a|b", only TextBox29 and TextBox30 are filled.
                            If UBound(campos) >= 0 Then TextBox29.Text = campos(0)
                            If UBound(campos) >= 1 Then TextBox30.Text = campos(1)
                            If UBound(campos) >= 2 Then TextBox31.Text = campos(2)
                            If UBound(campos) >= 3 Then TextBox32.Text = campos(3)
                            ' This test is equivalent to UBound(campos) >= 4, the form used on the
                            ' preceding lines.
                            If (UBound(campos) < 4) = False Then TextBox33.Text = campos(4)
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
