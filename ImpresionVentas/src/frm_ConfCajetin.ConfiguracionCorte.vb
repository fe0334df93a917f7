' Stores and shows an automatic paper-cut setup for each terminal in the configtrabajo table, made
' of a type flag set to Cortar, a port and a dash-separated sequence. Saving only updates a row
' that already exists for the terminal, then reloads it, so the loader is what shows the stored
' state on screen. Loading picks the matching port option, spreads the sequence over five text
' boxes and highlights the panel when the type is Cortar. Clearing blanks those three columns and
' leaves the rest of the row alone.
Imports ConexionBD
Imports System.Drawing.Printing
Imports Redimensionar

Partial Public Class frm_ConfCajetin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ColorNieto is the panel's default background, and ColorFoco marks a terminal whose stored
    ''' type is Cortar.
    ''' </summary>
    Dim ColorNieto As Color
    Dim ColorFoco As Color
    Dim bd As ConexionBD.ConexionBD
    ''' <summary>
    ''' puerto is written as trpuerto on save, and terminal selects the configtrabajo row that every
    ''' query here reads or writes.
    ''' </summary>
    Dim puerto As String
    Dim terminal As String

    Friend WithEvents Panel9 As Panel
    Friend WithEvents Button11 As Button
    Friend WithEvents TextBox34 As TextBox
    Friend WithEvents TextBox35 As TextBox
    Friend WithEvents TextBox36 As TextBox
    Friend WithEvents TextBox37 As TextBox
    Friend WithEvents TextBox38 As TextBox
    Friend WithEvents frCortePapel As Panel

#Region "Métodos"

    ''' <summary>
    ''' A configtrabajo row for the terminal must already exist, because no row is inserted; without
    ''' one the error box appears and the reload still runs. Each value goes into a quoted SQL
    ''' literal with its single quotes doubled.
    ''' </summary>
    Private Sub GuardarConfiguracionCorte(ByVal secuencia As String)
        Dim conjunto As DataTableReader = bd.ConsultaBD_DataTableReader("Select TERMINAL from configtrabajo Where terminal = '" & Replace(terminal, "'", "''") & "'")
        If conjunto.Read Then
            bd.GrabacionBD("UPDATE configtrabajo SET trtipo = 'Cortar', trpuerto = '" & Replace(puerto, "'", "''") & "', trsecuencia = '" & Replace(secuencia, "'", "''") & "' Where terminal = '" & Replace(terminal, "'", "''") & "'")
        Else
            MsgBox("No se ha encontrado ningun cajetin de dinero! Por favor primero establezca el cajetin de dinero", vbCritical, "Error Guardando...")
        End If
        CargarConfiguracionCorte()
    End Sub

    Private Sub QuitarConfiguracionCorte()
        ' Blanks the type, port and sequence for this terminal, and changes nothing when no row
        ' matches.
        bd.GrabacionBD("Update configtrabajo Set trtipo = '', trpuerto = '', trsecuencia = '' Where terminal = '" & Replace(terminal, "'", "''") & "'")
    End Sub

    Private Sub CargarConfiguracionCorte()
        ' The panel stays ColorNieto unless the row for this terminal holds a cut setup.
        Panel9.BackColor = ColorNieto

        Dim conjuntoConfCaj As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT * FROM configtrabajo WHERE terminal = '" & Replace(terminal, "'", "''") & "'")
        If conjuntoConfCaj.Read Then
            Dim puertoABuscar As Object = conjuntoConfCaj.Item("trpuerto")
            ' A stored port that matches none of these values leaves the option buttons as they
            ' were.
            If puertoABuscar = "COM1" Then
                opt_Com1.Checked = True
            ElseIf puertoABuscar = "COM2" Then
                opt_Com2.Checked = True
            ElseIf puertoABuscar = "COM3" Then
                opt_Com3.Checked = True
            ElseIf puertoABuscar = "COM4" Then
                opt_Com4.Checked = True
            ElseIf puertoABuscar = "LPT1" Then
                opt_LPT1.Checked = True
            ElseIf puertoABuscar = "LPT2" Then
                opt_LPT2.Checked = True
            ElseIf puertoABuscar = "USB" Then
                opt_USB.Checked = True
            End If

            If IsDBNull(conjuntoConfCaj.Item("trsecuencia")) = False And conjuntoConfCaj.Item("trsecuencia").ToString.Length > 0 Then
                ' Each of the first five dash-separated parts goes to its own box. For example,
                ' "a-b-c" splits into three parts (UBound 2), which fills TextBox34 to TextBox36
                ' and leaves TextBox37 and TextBox38 unchanged. Any parts after the fifth are
                ' ignored.
                If UBound(Split(conjuntoConfCaj.Item("trsecuencia"), "-")) >= 0 Then
                    TextBox34.Text = Split(conjuntoConfCaj.Item("trsecuencia"), "-")(0)
                End If

                If UBound(Split(conjuntoConfCaj.Item("trsecuencia"), "-")) > 0 Then
                    TextBox35.Text = Split(conjuntoConfCaj.Item("trsecuencia"), "-")(1)
                End If

                If UBound(Split(conjuntoConfCaj.Item("trsecuencia"), "-")) > 1 Then
                    TextBox36.Text = Split(conjuntoConfCaj.Item("trsecuencia"), "-")(2)
                End If

                If UBound(Split(conjuntoConfCaj.Item("trsecuencia"), "-")) > 2 Then
                    TextBox37.Text = Split(conjuntoConfCaj.Item("trsecuencia"), "-")(3)
                End If

                ' This reads as UBound not below 4, so it is true only when a fifth part exists.
                If UBound(Split(conjuntoConfCaj.Item("trsecuencia"), "-")) < 4 = False Then
                    TextBox38.Text = Split(conjuntoConfCaj.Item("trsecuencia"), "-")(4)
                End If
            End If

            ' Only this branch sets Button11's text, so for other types the button keeps whatever
            ' text it already had.
            If conjuntoConfCaj.Item("trtipo").ToString = "Cortar" Then
                Panel9.BackColor = ColorFoco
                Button11.Text = "Quitar Corte Automatico"
            End If
        End If
    End Sub
#End Region

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        ' Places the cut panel at Label3's left edge and Label2's top before showing it.
        frCortePapel.Left = Label3.Left
        frCortePapel.Top = Label2.Top
        frCortePapel.Visible = True
    End Sub

    Private Sub frHijo_Paint(sender As Object, e As PaintEventArgs) Handles frHijo.Paint

    End Sub

    Private Sub fr_cabecera_Paint(sender As Object, e As PaintEventArgs)

    End Sub
End Class
