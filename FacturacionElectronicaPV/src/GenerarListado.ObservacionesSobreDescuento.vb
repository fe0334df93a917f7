' Builds the row lists that feed report listings for a sale. The observation text is cut into
' 255-character rows, the client's postal data becomes one envelope row with a logo path, and the
' discount data becomes a single row. Each Crear method stores its list in a shared field
' (listaObservaciones or listaResultado) instead of returning it, so callers read that field after
' the call. Data comes from cn.ConsultaBD_DataTableReader, with NumeroVentaImprimir or codCliente
' placed into the SQL text.
Imports System.Data.SqlClient
Imports System.IO
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Imaging


Partial Public Class GenerarListado

    ''' <summary>
    ''' Logo file name looked for under Contenido\Logos; when it is empty or the file is absent,
    ''' CrearListadoSobre falls back to the template logo.
    ''' </summary>
    Dim logo As String




    ''' <summary>
    ''' Together with fechaDescuento and descuentoPromocion, this is copied unchanged into the row
    ''' built by CrearListadoDescuento, so all three must be assigned before that call.
    ''' </summary>
    Friend empresaDescuento As String

    Friend fechaDescuento As DateTime

    Friend descuentoPromocion As Integer


    Private Sub CrearListadoObservaciones()
        Dim listaObs As New List(Of DatosListados)
        Dim totLinea As Integer
        Dim pl As Integer
        Dim nlineas As Integer
        Dim i As Integer
        Dim InstruccionSQL As String
        Dim miObservacion As String = ""
        Dim Datareader As System.Data.DataTableReader
        InstruccionSQL = "select textoObservaciones from ventas_cabecera where numeroVenta=" & NumeroVentaImprimir & ""
        InstruccionSQL += ""
        Datareader = cn.ConsultaBD_DataTableReader(InstruccionSQL)
        ' Text from every matching row is joined in read order into one string before it is split.
        Do While Datareader.Read
            miObservacion = miObservacion & Datareader("textoObservaciones")
        Loop
        Datareader.Close()

        '--------------------------------- OBSERVACIONES ---------------------------
        totLinea = 255
        Dim obs1 As String = ""
        i = 0
        nlineas = 0

        If miObservacion.Length > 0 Then
            pl = Len(miObservacion)
            If pl > 0 Then
                ' When the length is an exact multiple, the plain division is used. For example,
                ' 510 characters give 510 / 255 = 2 full lines.
                If Len(miObservacion) Mod totLinea <> 0 Then
                    ' Dividing with \ drops the fraction. For example, 300 characters give
                    ' 300 \ 255 + 1 = 2, which becomes
                    ' 2 lines of 255 and 45 characters.
                    nlineas = (pl \ totLinea) + 1
                Else
                    nlineas = CInt(Val(pl / totLinea))
                End If
                For i = 0 To nlineas - 1
                    ' Mid$ is 1-based, so piece i starts at 255*i+1 (1, 256, 511…). Trim removes
                    ' spaces at each piece's ends, so rows can be shorter than 255.
                    obs1 = Trim(Mid$(miObservacion, ((totLinea * i) + 1), totLinea))
                    Dim listado3 As New DatosListados
                    listado3.Texto1 = obs1
                    listaObs.Add(listado3)
                Next
            End If
        End If

        ' This translated label row is appended after any observation rows, so the list always has
        ' at least one entry even when there is no observation text.
        Dim listado2 As New DatosListados
        listado2.Texto2 = traducirTexto(cn, "Número de Factura")
        listaObs.Add(listado2)

        listaObservaciones = listaObs
    End Sub


    ''' <summary>
    ''' Runs the same query and splitting as CrearListadoObservaciones and fills listaObservaciones
    ''' in the same way.
    ''' </summary>
    Private Sub CrearListadoObservacionesFicticia()
        Dim listaObs As New List(Of DatosListados)
        Dim totLinea As Integer
        Dim pl As Integer
        Dim nlineas As Integer
        Dim i As Integer
        Dim InstruccionSQL As String
        Dim miObservacion As String = ""
        Dim Datareader As System.Data.DataTableReader
        InstruccionSQL = "select textoObservaciones from ventas_cabecera where numeroVenta=" & NumeroVentaImprimir & ""
        InstruccionSQL += ""
        Datareader = cn.ConsultaBD_DataTableReader(InstruccionSQL)
        Do While Datareader.Read
            miObservacion = miObservacion & Datareader("textoObservaciones")
        Loop
        Datareader.Close()

        '--------------------------------- OBSERVACIONES ---------------------------
        totLinea = 255
        Dim obs1 As String = ""
        i = 0
        nlineas = 0

        If miObservacion.Length > 0 Then
            pl = Len(miObservacion)
            If pl > 0 Then
                If Len(miObservacion) Mod totLinea <> 0 Then
                    nlineas = (pl \ totLinea) + 1
                Else
                    nlineas = CInt(Val(pl / totLinea))
                End If
                For i = 0 To nlineas - 1
                    obs1 = Trim(Mid$(miObservacion, ((totLinea * i) + 1), totLinea))
                    Dim listado3 As New DatosListados
                    listado3.Texto1 = obs1
                    listaObs.Add(listado3)
                Next
            End If
        End If

        Dim listado2 As New DatosListados
        listado2.Texto2 = traducirTexto(cn, "Número de Factura")
        listaObs.Add(listado2)

        listaObservaciones = listaObs

    End Sub


    Public Sub CrearListadoSobre()

        Dim listado As New List(Of DatosListados)
        ' Default logo from the templates folder, used unless the named logo file exists.
        Dim pathLogoNuevo = System.Windows.Forms.Application.StartupPath & "\contenido\Plantillas\logo.png"

        If Not String.IsNullOrEmpty(logo) Then
            If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Contenido\Logos\" & logo) Then
                pathLogoNuevo = System.Windows.Forms.Application.StartupPath & "\Contenido\Logos\" & logo
            End If
        End If

        Dim InstruccionSQL As String


        InstruccionSQL = "select * from clientes where codigoCliente=" & codCliente
        Dim Datareader As System.Data.DataTableReader
        Datareader = cn.ConsultaBD_DataTableReader(InstruccionSQL)

        ' Only the first client row is used. If no client matches, listaResultado becomes an empty
        ' list.
        If Datareader.Read Then
            Dim listado14 As New DatosListados
            ' A NULL column becomes an empty string, so the report fields never receive DBNull.
            listado14.Texto8 = IIf(IsDBNull(Datareader("nombreCliente")), "", Datareader("nombreCliente"))
            listado14.Texto9 = IIf(IsDBNull(Datareader("domicilio")), "", Datareader("domicilio"))
            listado14.Texto10 = IIf(IsDBNull(Datareader("localidad")), "", Datareader("localidad"))
            listado14.Texto11 = IIf(IsDBNull(Datareader("provincia")), "", Datareader("provincia"))
            listado14.Texto12 = IIf(IsDBNull(Datareader("formato")), "", Datareader("formato"))
            listado14.Texto13 = IIf(IsDBNull(Datareader("cp")), "", Datareader("cp"))
            listado14.Texto14 = IIf(IsDBNull(Datareader("relacion")), "", Datareader("relacion"))
            listado14.Texto15 = IIf(IsDBNull(Datareader("codigoPostaCli")), "", Datareader("codigoPostaCli"))
            ' The envelope row also carries the resolved logo path for the report to load.
            listado14.Texto35 = pathLogoNuevo
            listado.Add(listado14)
        End If
        listaResultado = listado
    End Sub

    Private Function ComprobarVisualizarDescuento(ByVal empresaDesc As String, ByVal numeroFact As Long) As Boolean
        Dim visualizar As Boolean = True
        ' Single quotes in the company name are doubled so the value stays inside its SQL literal.
        Dim InstruccionSQL = "Select visualizarDesc From ventas_iva Where empresa = '" & Replace(empresaDesc, "'", "''") & "' AND numeroVenta = " & numeroFact
        Dim Datatable As System.Data.DataTableReader
        Datatable = cn.ConsultaBD_DataTableReader(InstruccionSQL)
        ' With no matching ventas_iva row the function keeps its default of True, so the discount
        ' is shown.
        If Datatable.Read = True Then
            visualizar = Datatable("visualizarDesc")
        End If
        Datatable.Close()
        Return visualizar
    End Function

    ''' <summary>
    ''' Produces a one-row list from the three discount fields, replacing whatever listaResultado
    ''' held before.
    ''' </summary>
    Public Sub CrearListadoDescuento()
        Dim listado As New List(Of DatosListados)
        Dim listado13 As New DatosListados
        listado13.Fecha1 = fechaDescuento
        listado13.Texto10 = empresaDescuento
        listado13.Numerico1 = descuentoPromocion
        listado.Add(listado13)
        listaResultado = listado
    End Sub

End Class
