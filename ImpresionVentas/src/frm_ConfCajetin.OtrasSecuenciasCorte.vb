' Holds the handlers for the extra command sequences and the paper-cut sequences. A button first
' checks that the matching port type is selected, shows the fr_OtrasSecuencias frame and stores
' its own name in the frame's Tag. A click on a grid row then splits the row's second cell on
' commas into up to five fields, copies them into the text box group that the Tag selects, and
' passes them to AperturaPuerto. It then re-joins them into a five-field string for the save
' routine. Button11 either removes the saved cut setting or applies and saves what is typed in its
' text boxes.
Imports Utilidades
Imports System.IO.Ports
Partial Public Class frm_ConfCajetin
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Fills the cut grid with four fixed rows. Column 1 is left empty, so a click on one of these
    ''' rows gets a single empty field, because Split of an empty string returns one empty element.
    ''' </summary>
    Private Sub CargarOtrasSecuenciasCorte()
        ' Clearing first keeps repeated loads from doubling the rows.
        gridCortePapel.Rows.Clear()
        gridCortePapel.Rows.Add({"GS V 48 n", "", "Corte Total"})
        gridCortePapel.Rows.Add({"GS V 49 n", "", "Corte Parcial"})
        gridCortePapel.Rows.Add({"ESC w", "", "Power ON Off"})
        gridCortePapel.Rows.Add({"ESC w", "", "Statud real time transmission"})
    End Sub

    Private Sub grid_Otras_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Otras.CellClick
        fr_OtrasSecuencias.Visible = True
        ' Column 1 holds the sequence as comma-separated fields. Split always returns at least one
        ' element, which is why Info_Cols(0) is read later without a check.
        Dim Info_Cols As String() = Split(grid_Otras.CurrentRow.Cells(1).Value.ToString, ",")

        ' The Tag names the button that opened the frame, and that picks the text box group. A Tag
        ' that matches none of the three fills no box, but the port call and the save below still
        ' run.
        Select Case fr_OtrasSecuencias.Tag
            Case "cmdOtras"
                ' The nested checks write only the fields that exist. Boxes past the last field
                ' keep their earlier text.
                If Info_Cols.Length > 0 Then
                    TextBox11.Text = Info_Cols(0)
                    If Info_Cols.Length > 1 Then
                        TextBox12.Text = Info_Cols(1)
                        If Info_Cols.Length > 2 Then
                            TextBox13.Text = Info_Cols(2)
                            If Info_Cols.Length > 3 Then
                                TextBox14.Text = Info_Cols(3)
                                If Info_Cols.Length > 4 Then
                                    TextBox15.Text = Info_Cols(4)
                                End If
                            End If
                        End If
                    End If
                End If
            Case "cmdOtras_2"
                If Info_Cols.Length > 0 Then
                    TextBox16.Text = Info_Cols(0)
                    If Info_Cols.Length > 1 Then
                        TextBox17.Text = Info_Cols(1)
                        If Info_Cols.Length > 2 Then
                            TextBox18.Text = Info_Cols(2)
                            If Info_Cols.Length > 3 Then
                                TextBox19.Text = Info_Cols(3)
                                If Info_Cols.Length > 4 Then
                                    TextBox20.Text = Info_Cols(4)
                                End If
                            End If
                        End If
                    End If
                End If
            Case "cmdOtras_3"
                If Info_Cols.Length > 0 Then
                    TextBox29.Text = Info_Cols(0)
                    If Info_Cols.Length > 1 Then
                        TextBox30.Text = Info_Cols(1)
                        If Info_Cols.Length > 2 Then
                            TextBox31.Text = Info_Cols(2)
                            If Info_Cols.Length > 3 Then
                                TextBox32.Text = Info_Cols(3)
                                If Info_Cols.Length > 4 Then
                                    TextBox33.Text = Info_Cols(4)
                                End If
                            End If
                        End If
                    End If
                End If
        End Select
        ' Missing positions become "", so the call and the saved string always carry five values.
        ' For example, "27,100" gives Comando "27" and Inicial1 "100", and Cadena becomes
        ' "27,100,,,".
        Dim Comando As String = Info_Cols(0)
        Dim Inicial1 As String
        If Info_Cols.Length > 1 Then
            Inicial1 = Info_Cols(1)
        Else
            Inicial1 = ""
        End If
        Dim Inicial2 As String
        If Info_Cols.Length > 2 Then
            Inicial2 = Info_Cols(2)
        Else
            Inicial2 = ""
        End If
        Dim Final As String
        If Info_Cols.Length > 3 Then
            Final = Info_Cols(3)
        Else
            Final = ""
        End If
        Dim Final2 As String
        If Info_Cols.Length > 4 Then
            Final2 = Info_Cols(4)
        Else
            Final2 = ""
        End If
        ' Passes the form's puerto value here, while the cut grid and Button11 pass "".
        AperturaPuerto(puerto, Comando, Inicial1, Inicial2, Final, Final2)
        Dim Cadena As String = Comando & "," & Inicial1 & "," & Inicial2 & "," & Final & "," & Final2
        GuardarConfiguracion(Cadena)
    End Sub
    ''' <summary>
    ''' Works the same way as the other-sequences handler, but always fills text boxes 34 to 38 and
    ''' saves through GuardarConfiguracionCorte.
    ''' </summary>
    Private Sub gridCortePapel_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridCortePapel.CellClick
        frCortePapel.Visible = True
        Dim Info_Cols As String() = Split(gridCortePapel.CurrentRow.Cells(1).Value.ToString, ",")

        If Info_Cols.Length > 0 Then
            TextBox34.Text = Info_Cols(0)
            If Info_Cols.Length > 1 Then
                TextBox35.Text = Info_Cols(1)
                If Info_Cols.Length > 2 Then
                    TextBox36.Text = Info_Cols(2)
                    If Info_Cols.Length > 3 Then
                        TextBox37.Text = Info_Cols(3)
                        If Info_Cols.Length > 4 Then
                            TextBox38.Text = Info_Cols(4)
                        End If
                    End If
                End If
            End If
        End If
        Dim Comando As String = Info_Cols(0)
        Dim Inicial1 As String
        If Info_Cols.Length > 1 Then
            Inicial1 = Info_Cols(1)
        Else
            Inicial1 = ""
        End If
        Dim Inicial2 As String
        If Info_Cols.Length > 2 Then
            Inicial2 = Info_Cols(2)
        Else
            Inicial2 = ""
        End If
        Dim Final As String
        If Info_Cols.Length > 3 Then
            Final = Info_Cols(3)
        Else
            Final = ""
        End If
        Dim Final2 As String
        If Info_Cols.Length > 4 Then
            Final2 = Info_Cols(4)
        Else
            Final2 = ""
        End If
        ' An empty port string is passed for cut sequences.
        AperturaPuerto("", Comando, Inicial1, Inicial2, Final, Final2)
        Dim Cadena As String = Comando & "," & Inicial1 & "," & Inicial2 & "," & Final & "," & Final2
        GuardarConfiguracionCorte(Cadena)
    End Sub
    ''' <summary>
    ''' One handler serves three buttons, and the sender's Name tells them apart. cmdOtras needs one
    ''' of COM1 to COM4, cmdOtras_2 needs LPT1 or LPT2, and cmdOtras_3 needs USB.
    ''' </summary>
    Private Sub cmdOtras_Click(sender As Object, e As EventArgs) Handles cmdOtras.Click, cmdOtras_2.Click, cmdOtras_3.Click
        Dim b As Button = sender
        If (b.Name = "cmdOtras") = True Then
            If opt_Com1.Checked Or opt_Com2.Checked Or opt_Com3.Checked Or opt_Com4.Checked Then
                fr_OtrasSecuencias.Left = Label3.Left
                fr_OtrasSecuencias.Top = Label2.Top
                fr_OtrasSecuencias.Visible = True
                ' Setting Tag here is what routes the next grid_Otras click to this button's text
                ' boxes.
                fr_OtrasSecuencias.Tag = b.Name
            Else
                ' When no matching port is checked, the frame and its Tag are left as they were.
                MsgBox("Debe Activar una Comunicación Serial (COM)", MsgBoxStyle.Information, Application.ProductName)
            End If
        ElseIf (b.Name = "cmdOtras_2") = True Then
            If opt_LPT1.Checked Or opt_LPT2.Checked Then
                fr_OtrasSecuencias.Left = Label3.Left
                fr_OtrasSecuencias.Top = Label2.Top
                fr_OtrasSecuencias.Visible = True
                fr_OtrasSecuencias.Tag = b.Name
            Else
                MsgBox("No ha Seleccionado puerto GTI para la Impresora", MsgBoxStyle.Information, Application.ProductName)
            End If
        ElseIf (b.Name = "cmdOtras_3") = True Then
            If opt_USB.Checked Then
                fr_OtrasSecuencias.Left = Label3.Left
                fr_OtrasSecuencias.Top = Label2.Top
                fr_OtrasSecuencias.Visible = True
                fr_OtrasSecuencias.Tag = b.Name
            Else
                MsgBox("No ha Seleccionado puerto GTI para la Impresora", MsgBoxStyle.Information, Application.ProductName)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The caption acts as a two-state switch. Any caption other than "&amp;Establecer" means a cut
    ''' setting is in place and this click removes it. "&amp;Establecer" means apply and save the
    ''' typed values.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        ' Comparisons bind tighter than Not, so this reads as Not ((Text = "&Establecer") = True).
        ' It is true when the caption differs.
        If Not Button11.Text = "&Establecer" = True Then
            TextBox34.Text = ""
            TextBox35.Text = ""
            TextBox36.Text = ""
            TextBox37.Text = ""
            TextBox38.Text = ""
            ' Resets the panel colour to ColorNieto and clears the saved cut configuration before
            ' restoring the caption.
            Panel9.BackColor = ColorNieto
            QuitarConfiguracionCorte()
            Button11.Text = "&Establecer"
        Else
            AperturaPuerto("", TextBox34.Text, TextBox35.Text, TextBox36.Text, TextBox37.Text, TextBox38.Text)
            ' Empty text boxes still add a comma, so the saved string always has five fields, as
            ' in the grid handlers.
            Dim Cadena As String = TextBox34.Text & "," & TextBox35.Text & "," & TextBox36.Text & "," & TextBox37.Text & "," & TextBox38.Text
            GuardarConfiguracionCorte(Cadena)
        End If
    End Sub

End Class
