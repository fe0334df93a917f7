''' <summary>Colorear toma los colores guardados en COLORES (los del terminal antes que los generales).</summary>
Public Class ColorearPruebas

    ' 046 frmPrincipal: New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc).ColorearFormulario(Me).
    <Fact>
    Public Sub ColoreaElFormularioConLosColoresDelTerminal()
        Using bd As New BaseDatosPrueba(), frm As New Form(), panel As New Panel(), interior As New Panel(), caja As New TextBox(), boton As New Button()
            bd.Ejecutar("INSERT INTO COLORES (DISCO, PADRE, HIJO, BARRAS) VALUES ('', " & Color.Red.ToArgb & ", " & Color.Red.ToArgb & ", " & Color.Red.ToArgb & ")")
            bd.Ejecutar("INSERT INTO COLORES (DISCO, PADRE, HIJO, NIETO, TEXTBOX, FONDOBOTON) VALUES ('D1P1', " & Color.Navy.ToArgb & ", " & Color.Teal.ToArgb & ", " &
                        Color.Olive.ToArgb & ", " & Color.Beige.ToArgb & ", " & Color.Orange.ToArgb & ")")
            frm.Controls.Add(panel) : panel.Controls.Add(interior) : interior.Controls.Add(caja) : frm.Controls.Add(boton)

            Dim colores As New Redimensionar.Colorear(bd.Conexion, "D1", "P1")
            colores.ColorearFormulario(frm)

            Assert.Equal(Color.Navy.ToArgb, frm.BackColor.ToArgb)
            Assert.Equal(Color.Teal.ToArgb, panel.BackColor.ToArgb)
            Assert.Equal(Color.Olive.ToArgb, interior.BackColor.ToArgb)
            Assert.Equal(Color.Beige.ToArgb, caja.BackColor.ToArgb)
            Assert.Equal(Color.Orange.ToArgb, boton.BackColor.ToArgb)
            ' Lo que el terminal no guarda queda con el color del sistema, no el de la fila general.
            Assert.Equal(SystemColors.ActiveCaption.ToArgb, colores.ObtenerColor_Barras.ToArgb)
            ' Otro terminal toma la fila general.
            Assert.Equal(Color.Red.ToArgb, New Redimensionar.Colorear(bd.Conexion, "D2", "P2").ObtenerColor_Barras.ToArgb)
        End Using
    End Sub

    ' 046 frmPrincipal: CambiarTamaño(Me, Me.Width, Me.Height, anchoPantalla, altoPantalla).
    <Fact>
    Public Sub CambiarTamañoEscalaElFormularioYSusControles()
        Using frm As New Form(), boton As New Button()
            frm.ClientSize = New Size(400, 300)
            boton.SetBounds(100, 50, 80, 30)
            frm.Controls.Add(boton)
            Dim r As New Redimensionar.Redimensionar
            r.CambiarTamaño(frm, frm.Width, frm.Height, frm.Width * 2, frm.Height * 2)
            Assert.Equal(New Rectangle(200, 100, 160, 60), boton.Bounds)
        End Using
    End Sub
End Class
