' Loads the company's details and printing settings from the PDA database into fields when the
' object is built, then shows an embedded report after a modal wait dialog. The constructor runs
' its queries in a fixed order (Empresa, Idioma, then two Impresoras rows), closing each reader
' before the variable is reused. Every query and the single insert go through the PDA connection
' wrapper. Paths for the logo and back image are kept only when the file actually exists,
' otherwise they stay empty.
Partial Public Class ImprimirFactura_R

    ''' <summary>
    ''' Wraps the PDA connection; every query and the insert in the constructor go through this
    ''' wrapper.
    ''' </summary>
    Dim _oCnPDA As ConexionNet
    Dim _oCnInformes As ConexionNet
    Dim _rutaInfoUsu As String
    Dim _conexionPDA As OleDb.OleDbConnection
    Dim _posicionEspera As Point
    Dim _tamañoEspera As Size
    Dim _colorEspera As ColorearNet
    Dim _tamEspera As RedimensionarNet
    Dim _idiomaTrad As String
    Dim _logEmpresa As String
    Dim _rutaImagenTrasera As String
    Dim _nombreEmpresa As String
    Dim _direccionEMpresa As String
    Dim _localidadEMpresa As String
    Dim _nifEmpresa As String
    Dim _ejercicionFiscal As String
    Dim _otrosDatosEmp1 As String
    Dim _otrosDatosEmp2 As String
    Dim _textoMontJubila As String
    Dim _textoCodigoDGI As String
    Dim _montaje_jubila As Boolean
    Dim _numCopias As Integer = 2
    Dim _conexionInformesBD As OleDb.OleDbConnection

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

    Dim _nombreArchivoPDF As String = ""
    Dim _esMontajeJubila As Boolean = False
    Dim _linea_firma As String = ""
    Dim _montJubilaImprimirFirma As Boolean = False

    Public Sub New(_conexion As OleDb.OleDbConnection, _conexionInformes As OleDb.OleDbConnection, _posicionEspera As Point, _tamañoEspera As Size, _colorEspera As ColorearNet, _tamEspera As RedimensionarNet, _idiomaTrad As String, Optional _nomArchivoPDF As String = "")
        _oCnPDA = New ConexionNet(_conexion)
        _oCnInformes = New ConexionNet(_conexionInformes)
        _conexionInformesBD = _conexionInformes
        _conexionPDA = _conexion
        Me._posicionEspera = _posicionEspera
        Me._tamañoEspera = _tamañoEspera
        Me._colorEspera = _colorEspera
        Me._tamEspera = _tamEspera
        Me._idiomaTrad = _idiomaTrad
        _nombreArchivoPDF = _nomArchivoPDF

        ' Contains is case-sensitive, so a connection string holding "jubiladata" in lower case
        ' leaves montage mode off.
        If _oCnPDA._conexion.ConnectionString.Contains("JUBILADATA") Then
            _esMontajeJubila = True
        End If

        'Recuperar datos empresa
        Dim _dt As DataTableReader = _oCnPDA.ConsultaBD_DataTableReader("SELECT * FROM Empresa")
        ' Only the first Empresa row is read; with no row the company string fields stay Nothing
        ' rather than "".
        If _dt.Read Then

            _logEmpresa = ""
            ' Or evaluates both sides, and a DBNull value's ToString gives an empty string, so a
            ' null column also reaches the length test as zero. An empty name falls back to
            ' logo.jpg beside the executable; a missing file leaves _logEmpresa as "".
            If IsDBNull(_dt.Item("LogEmpresa")) Or _dt.Item("LogEmpresa").ToString.Length = 0 Then
                If IO.File.Exists(Application.StartupPath & "\logo.jpg") Then
                    _logEmpresa = Application.StartupPath & "\logo.jpg"
                End If
            Else
                If IO.File.Exists(Application.StartupPath & "\Imagenes\" & _dt.Item("LogEmpresa")) Then
                    _logEmpresa = Application.StartupPath & "\Imagenes\" & _dt.Item("LogEmpresa")
                End If
            End If

            ' IIf evaluates both branches and returns Object, which is converted implicitly to
            ' String on assignment.
            _nombreEmpresa = IIf(IsDBNull(_dt.Item("NombreEmpresa")), "", _dt.Item("NombreEmpresa"))
            _direccionEMpresa = IIf(IsDBNull(_dt.Item("DirEmpresa")), "", _dt.Item("DirEmpresa"))
            _montaje_jubila = _dt.Item("montaje_jubila")


            _nifEmpresa = IIf(IsDBNull(_dt.Item("NIFEmpresa")), "", _dt.Item("NIFEmpresa"))
            _ejercicionFiscal = IIf(IsDBNull(_dt.Item("Ejercicio_fiscal")), "", _dt.Item("Ejercicio_fiscal"))

            ' In montage mode the first extra line comes from OtrosDatosEmpresa1; otherwise it is
            ' the DirWeb column.
            If _esMontajeJubila Then
                _otrosDatosEmp1 = IIf(IsDBNull(_dt.Item("OtrosDatosEmpresa1")), "", _dt.Item("OtrosDatosEmpresa1"))
            Else
                _otrosDatosEmp1 = IIf(IsDBNull(_dt.Item("DirWeb")), "", _dt.Item("DirWeb"))
            End If

            _otrosDatosEmp2 = IIf(IsDBNull(_dt.Item("Telef")), "", _dt.Item("Telef"))
            _textoMontJubila = IIf(IsDBNull(_dt.Item("Textomontajejubila")), "", _dt.Item("Textomontajejubila"))

        End If
        _dt.Close()

        'Recuperar la linea de la firma
        _dt = _oCnPDA.ConsultaBD_DataTableReader("SELECT * FROM Idioma")
        If _dt.Read Then
            ' If Idioma has no row, _linea_firma keeps its "" initializer, while a null column
            ' gives "Firma Cliente".
            _textoCodigoDGI = IIf(IsDBNull(_dt.Item("CODIGOFACT")), "", _dt.Item("CODIGOFACT"))
            _linea_firma = IIf(IsDBNull(_dt.Item("NombreEmpresa")), "Firma Cliente", _dt.Item("NombreEmpresa"))
        End If
        _dt.Close()


        'Recuperar la ruta de la imagen trasera de la factura
        _rutaImagenTrasera = ""
        ' Impresoras works as a key/value table: Id names the setting and Parametro holds its
        ' value.
        Dim _rd As DataTableReader = _oCnPDA.ConsultaBD_DataTableReader("SELECT * FROM Impresoras WHERE Id='ImgFactura_Trasera'")
        If _rd.Read Then
            Dim _imagen As String = _rd("Parametro")
            ' The image name is joined under the Imagenes folder and is kept only if that file
            ' exists; otherwise _rutaImagenTrasera stays "".
            If IO.File.Exists(Application.StartupPath & "\Imagenes\" & _imagen) Then
                _rutaImagenTrasera = Application.StartupPath & "\Imagenes\" & _imagen
            End If
        End If
        _rd.Close()

        '---Montaje Jubila---
        'Obtenemos si se imprime o no la firma
        _dt = _oCnPDA.ConsultaBD_DataTableReader("SELECT * FROM Impresoras WHERE Id='MontJubilaImprimirFirma'")
        If _dt.Read Then
            ' Only the exact value "S" enables the signature, so "s" or "Y" count as off.
            If _dt.Item("Parametro") = "S" Then
                _montJubilaImprimirFirma = True
            Else
                _montJubilaImprimirFirma = False
            End If
        Else
            _montJubilaImprimirFirma = False
            ' A missing row is created with 'N', which keeps the signature off and leaves the
            ' setting in the table to be edited later.
            _oCnPDA.GrabacionBD("INSERT INTO Impresoras (Id, Parametro) VALUES ('MontJubilaImprimirFirma', 'N')")
        End If
        _dt.Close()
    End Sub

    Private Sub _VisualizarImpresion(_reporte As String)
        ' The wait form runs modally, so the report viewer opens only after it closes.
        Dim _espera As New frmEspera(_conexionPDA, _posicionEspera, _tamañoEspera, _colorEspera, _tamEspera, _idiomaTrad)
        _espera.ShowDialog()
        ' A form shown with ShowDialog is not disposed on close, hence the explicit Dispose.
        _espera.Dispose()

        Dim FrmInf As New frmGrafico_tpv
        ' The argument must be the name of a report embedded in the assembly; external images are
        ' enabled so the report can show pictures given by file path.
        FrmInf.ReportViewer1.LocalReport.ReportEmbeddedResource = _reporte
        FrmInf.ReportViewer1.LocalReport.EnableExternalImages = True
        FrmInf.ShowDialog()
        FrmInf.Dispose()
    End Sub

End Class
