' Loads invoice-printing settings once, when the object is built, and then opens the report viewer
' for a chosen report. The constructor reads logo file names and text blocks from the
' configFactura table into fields, and reads a flag from for_param into facturaAlbaran. It then
' asks two helper methods whether the data-protection text and the invoice observations should be
' shown. llamadaSPrintFac first blocks on a modal wait form and only then builds and shows the
' viewer, passing it the PDF file name given to the constructor.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class ImprimirFacturaVF_T
    ''' <summary>
    ''' Conexión con la BBDD
    ''' </summary>
    Dim conector As ConexionNet
    Dim conectorInformes As ConexionNet

    ''' <summary>
    ''' Ruta donde se encuentras los informes
    ''' </summary>
    Dim strRutaInformes As String
    Dim conexion As OleDbConnection
    Dim c_Posicion As System.Drawing.Point
    Dim c_Tamaño As System.Drawing.Size
    Dim c_Color As ColorearNet
    Dim TamEspera As RedimensionarNet
    Dim idiomaTrad As String
    Dim routImagenLogo As String
    Dim routImagenLogoCabecera As String
    Dim textoInfFis As String
    Dim textoInfRgt As String
    Dim textoInfFle As String
    Dim textoInfPie2 As String
    Dim textoInfRte As String
    Dim textoInfDst As String
    Dim textoInfCab As String
    Dim textoSupTot As String
    Dim textoInfPie As String
    Dim textoProteccion As String
    Dim LogoEnCabecera As Boolean
    Dim textoObservacionesFac As String
    Dim conexionInformes As OleDbConnection

    ''' <summary>
    ''' These are public string codes, so code outside the class can compare against the same
    ''' literals. Several codes have a variant with a "C" prefix: B/CB, BF/CBF, SF/CSF and
    ''' PSPA/CPSPA.
    ''' </summary>
    Public Const t_Serv As String = "S"
    Public Const t_Prod As String = "P"
    Public Const t_Fam As String = "F"
    Public Const t_Pack As String = "PSPA"
    Public Const t_BServ As String = "B"
    Public Const t_BFam As String = "BF"
    Public Const t_CBServ As String = "CB"
    Public Const t_CBFam As String = "CBF"
    Public Const t_ServDeFam As String = "SF"
    Public Const t_CServDeFam As String = "CSF"
    Public Const t_CPack As String = "CPSPA"

    ''' <summary>
    ''' These fields start as "" so the print path sees an empty value when the constructor leaves
    ''' them unset.
    ''' </summary>
    Dim nomArchivoPDF_Pincipal As String = ""
    Dim textoProteccionDatos As String = ""
    Dim facturaAlbaran As Boolean = False
    Dim textoObservacionesFactura As String = ""


    ''' <summary>
    ''' Constructor que inicializa los valores que se van a utilizar en la clase
    ''' </summary>
    Public Sub New(_conexion As OleDbConnection, _conexionInformes As OleDbConnection, _posicionEspera As System.Drawing.Point, _tamañoEspera As System.Drawing.Size, _colorEspera As ColorearNet, _tamEspera As RedimensionarNet, _idiomaTrad As String, Optional ByVal _nomArchivoPDF As String = "")

        conector = New ConexionNet(_conexion)
        conectorInformes = New ConexionNet(_conexionInformes)

        ' The raw connection is kept as well as the ConexionNet wrapper because frmEspera takes an
        ' OleDbConnection.
        conexionInformes = _conexionInformes
        conexion = _conexion

        c_Posicion = _posicionEspera
        c_Tamaño = _tamañoEspera
        c_Color = _colorEspera
        TamEspera = _tamEspera
        idiomaTrad = _idiomaTrad
        nomArchivoPDF_Pincipal = _nomArchivoPDF

        Dim dtReader As DataTableReader
        dtReader = conector.ConsultaBD_DataTableReader("Select rotImagenLogoFactura, " + "textoInfFis, " + "textoInfFle, " + "textoInfRte, " + "textoInfDst, textoInfCab, " + "textoSupTot, " + "textoInfPie, textoInfRgt, " + "logoEnCabecera " + "from configFactura" + "")
        If (dtReader.Read()) Then
            routImagenLogo = ""

            ' If the value is DBNull, calling ToString on it yields "", so the non-short-circuit
            ' Or does not throw. When the name is empty or the file is absent from the Logos
            ' folder, routImagenLogo stays "".
            If IsDBNull(dtReader("rotImagenLogoFactura")) Or dtReader("rotImagenLogoFactura").ToString.Length = 0 Then
            Else
                If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath + "\Logos\" & dtReader("rotImagenLogoFactura")) Then
                    routImagenLogo = System.Windows.Forms.Application.StartupPath + "\Logos\" & dtReader("rotImagenLogoFactura")
                End If
            End If

            textoInfFis = IIf(IsDBNull(dtReader("textoInfFis")), "", dtReader("textoInfFis"))
            textoInfFle = IIf(IsDBNull(dtReader("textoInfFle")), "", dtReader("textoInfFle"))
            LogoEnCabecera = dtReader("logoEnCabecera")
            textoInfRte = IIf(IsDBNull(dtReader("textoInfRte")), "", dtReader("textoInfRte"))
            textoInfDst = IIf(IsDBNull(dtReader("textoInfDst")), "", dtReader("textoInfDst"))
            textoInfCab = IIf(IsDBNull(dtReader("textoInfCab")), "", dtReader("textoInfCab"))
            textoSupTot = IIf(IsDBNull(dtReader("textoSupTot")), "", dtReader("textoSupTot"))
            textoInfPie = IIf(IsDBNull(dtReader("textoInfPie")), "", dtReader("textoInfPie"))
            textoInfRgt = IIf(IsDBNull(dtReader("textoInfRgt")), "", dtReader("textoInfRgt"))
        End If
        dtReader.Close()

        ' The field textoProteccion is filled from the rotImagenCB column. The local of the same
        ' name declared further down shadows this field, so that later block never changes it.
        dtReader = conector.ConsultaBD_DataTableReader("SELECT rotImagenCB FROM configFactura")
        If (dtReader.Read()) Then
            textoProteccion = IIf(IsDBNull(dtReader("rotImagenCB")), "", dtReader("rotImagenCB"))
        End If
        dtReader.Close()

        dtReader = conector.ConsultaBD_DataTableReader("select textoObservaciones from configFactura")
        If (dtReader.Read()) Then
            ' A null value falls back to a fixed thank-you text. If configFactura has no row, the
            ' field stays Nothing.
            textoObservacionesFac = IIf(IsDBNull(dtReader("textoObservaciones")), "Muchas gracias por su apreciada compra", dtReader("textoObservaciones"))
        End If
        dtReader.Close()
        routImagenLogoCabecera = ""

        Dim dtrF As DataTableReader = conector.ConsultaBD_DataTableReader("SELECT rotImagenLogoFactura1 AS usuario FROM configFactura")


        If dtrF.Read Then
            Dim nombreLogo As String = IIf(IsDBNull(dtrF("usuario")), "", dtrF("usuario"))
            ' A null name becomes "", and the path then points at the Logos folder itself.
            ' File.Exists returns False for a directory, so routImagenLogoCabecera stays "".
            If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath + "\Logos\" + nombreLogo) Then
                routImagenLogoCabecera = System.Windows.Forms.Application.StartupPath + "\Logos\" + nombreLogo
            End If

        End If
        dtrF.Close()

        dtReader = conector.ConsultaBD_DataTableReader("SELECT RABATE3_factu as usuario FROM for_param")

        ' facturaAlbaran is True only when RABATE3_factu holds exactly "RETUP". When for_param
        ' returns no row, the flag stays False and an ALTER TABLE adds the Rabate3_factu text
        ' column.
        If dtReader.Read Then
            If dtReader("usuario") = "RETUP" Then
                facturaAlbaran = True
            Else
                facturaAlbaran = False
            End If
        Else
            facturaAlbaran = False
            conector.GrabacionBD("ALTER TABLE FOR_PARAM ADD Rabate3_factu text")
        End If
        dtReader.Close()

        ' The two helper texts replace the "" defaults only when they are non-empty. A blank
        ' result leaves the field at "".
        If MostarTextoProteccionDatos() Then
            Dim textoProteccion As String = ObtenerTextoProteccionDatos()

            If textoProteccion.Length > 0 Then
                Me.textoProteccionDatos = textoProteccion
            End If
        End If

        If MostarObservacionesFactura() Then
            Dim observacionesFactura As String = ObtenerObservacionesFactura()

            If observacionesFactura.Length > 0 Then
                Me.textoObservacionesFactura = observacionesFactura
            End If
        End If
    End Sub


    ''' <summary>
    ''' Función que tabula como se pasa un parametro cada vez que se llama al formulario de espera.
    ''' </summary>
    Private Sub llamadaSPrintFac(ByVal rutaInf As String)
        ' ShowDialog blocks until the wait form closes, so the viewer is created only afterwards.
        ' A form shown with ShowDialog is not disposed when it closes, which is why Dispose is
        ' called explicitly.
        Dim frmEspera As New frmEspera(conexion, c_Posicion, c_Tamaño, c_Color, TamEspera, idiomaTrad)
        frmEspera.ShowDialog()
        frmEspera.Dispose()

        Dim f As New frmGrafico_tpv

        ' rutaInf is used as the name of a report embedded as a resource, not as a file path.
        ' EnableExternalImages lets that report load images from outside the assembly, such as
        ' file paths.
        f.ReportViewer1.LocalReport.ReportEmbeddedResource = rutaInf
        f.ReportViewer1.LocalReport.EnableExternalImages = True
        f.nomArchivo = nomArchivoPDF_Pincipal

        ' Show is non-modal, so this method returns while the viewer stays open on its own.
        f.Show()
    End Sub
End Class
