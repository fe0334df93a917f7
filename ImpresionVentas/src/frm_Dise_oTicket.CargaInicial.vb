' Builds the ticket design form's initial screen from the database and configuration. On load,
' PantallaInicial fills the header labels, printer, line and numeric settings, then sets which
' frames and help buttons show. The printing helper is created only afterwards, so it receives the
' decimal count just read.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports ConexionBD
Imports Configuracion
Imports Utilidades

Partial Public Class frm_DiseñoTicket
    Inherits System.Windows.Forms.Form

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click, Button3.Click
        singleInstance = Lookups.AppState.Instance
        Me.Close()
    End Sub
    Private Sub frm_Principal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PantallaInicial()
        ' Must follow PantallaInicial, because NumDecimales is set in CargarDatosIniciales.
        imp = New Imprimir(bd, NumDecimales)
    End Sub

    Sub PantallaInicial()

        CargarDatosCabecera()
        CargarDatosImpresora()
        CargarLineas()
        CargarDatosIniciales()

        frGrabado.Visible = (Configuracion.modConfiguracion.FACTURA_DIRECTA.Length > 0)
        ' The recorded-invoice frame sits over the buttons frame and shows only when
        ' FACTURA_DIRECTA is non-empty.
        frGrabado.Location = fr_botones.Location

        cmdYoutube.Location = cmdAyuda.Location

        ' Visibility changes only when the type match equals the help flag. For example, with the
        ' flag True and type "FAC_ELE", both buttons show; with the flag False and another type,
        ' both hide.
        If (TipoPrograma = "FAC_ELE") = modConfiguracion.mostrar_ayuda Then
            cmdAyuda.Visible = modConfiguracion.mostrar_ayuda
            cmdYoutube.Visible = modConfiguracion.mostrar_ayuda
        End If

        cmdYoutube.Location = cmdAyuda.Location
        If (TipoPrograma = "ASESO") = modConfiguracion.mostrar_ayuda Then
            cmdAyuda.Visible = modConfiguracion.mostrar_ayuda
            cmdYoutube.Visible = modConfiguracion.mostrar_ayuda
        End If

    End Sub

    Private Sub cmdYoutube_Click(sender As Object, e As EventArgs) Handles cmdYoutube.Click
        Process.Start("https://youtu.be/HJsn7Pu3t")
    End Sub

    Sub CargarDatosCabecera()
        Dim rsDatos As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT * FROM datos_ticket")
        ' Only the first row is used. With no row, the labels keep their designer text, and each
        ' null column gets a placeholder caption.
        If (rsDatos.Read()) Then
            lbl_datos_0.Text = IIf(IsDBNull(rsDatos("datos_0")), "Empresa", rsDatos("datos_0"))
            lbl_datos_1.Text = IIf(IsDBNull(rsDatos("datos_1")), "NIF", rsDatos("datos_1"))
            lbl_datos_2.Text = IIf(IsDBNull(rsDatos("datos_2")), "Dirección", rsDatos("datos_2"))
            lbl_datos_3.Text = IIf(IsDBNull(rsDatos("datos_3")), "Código postal", rsDatos("datos_3"))
            lbl_datos_4.Text = IIf(IsDBNull(rsDatos("datos_4")), "Localidad", rsDatos("datos_4"))
            lbl_datos_5.Text = IIf(IsDBNull(rsDatos("datos_5")), "Email", rsDatos("datos_5"))
            lbl_datos_6.Text = IIf(IsDBNull(rsDatos("datos_6")), "Teléfono", rsDatos("datos_6"))
        End If
    End Sub

    Sub CargarDatosIniciales()
        Dim rsDatos As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT num_decimales FROM configuracion")
        If rsDatos.Read Then
            ' A null value falls back to gc_2, and with no row NumDecimales keeps its prior value.
            NumDecimales = IIf(IsDBNull(rsDatos("num_decimales")), gc_2, rsDatos("num_decimales"))
        End If
        chkMostrarPUnit.Checked = MostrarPUnit()
        chkCodBarras.Checked = ImpCodBarras(bd)
    End Sub


End Class
