' Two classes each fill a result list on a background thread through a GenerarListado object, wait
' for that thread while pumping the Windows message loop, and then hand the list to a frmGrafico
' form shown in print layout. The input values are copied into GenerarListado fields before the
' thread starts, because the worker methods take no arguments. A wait form is opened right after
' the thread starts and is closed on the loop pass that finds the thread no longer alive. Both
' constructors block until the data is ready, so the report form is only built from a finished
' list.
Imports System.Threading

''' <summary>
''' Mostrar el listados de contratos
''' </summary>
Public Class MostrarContrato
    ''' <summary>
    ''' Created by Espera(True) and closed by Espera(False), so it stays Nothing until the first
    ''' Espera(True) call.
    ''' </summary>
    Private esperaReport As Utilidades.frmEspera
    Private mCargarDatos As GenerarListado
    Private mThreadCarga As System.Threading.Thread

    ''' <summary>
    ''' Mostrar report informando del contrato
    ''' </summary>
    Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal codcliente As Long, Optional ByVal tamaño As String = "")

        mCargarDatos = New GenerarListado(bd)
        ' Set before the thread starts, because CrearListadoContratoConfidencial takes no
        ' parameters and reads its input from the object.
        mCargarDatos.codCliente = codcliente

        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoContratoConfidencial)
        mThreadCarga.Start()

        Espera(True)

        'Hasta que no termine el thread de carga
        Dim continuarEspera As Boolean = True
        ' Blocks the constructor until the worker ends, while DoEvents lets the wait form paint
        ' and input be handled. The loop runs at least once and closes the wait form on the pass
        ' that sees IsAlive become False.
        Do
            continuarEspera = mThreadCarga.IsAlive


            ' We give time to the OS so it can interact with us
            System.Windows.Forms.Application.DoEvents()

            If continuarEspera = False Then
                Call Espera(False)
            End If
        Loop While continuarEspera

        Dim mustrarInforme As New frmGrafico
        ' Read only after the thread has ended, so the list is complete when it reaches the form.
        mustrarInforme.tabla = mCargarDatos.listaResultado
        mustrarInforme.nomArchivo = ""

        Dim NombreInforme As String = "ImpresionVentas.ContratosConfidenciales.rdlc"
        ' Any tamaño other than "A4", including the default empty string, keeps the standard
        ' layout.
        If tamaño = "A4" Then
            NombreInforme = "ImpresionVentas.ContratosConfidencialesA4.rdlc"
        Else
            NombreInforme = "ImpresionVentas.ContratosConfidenciales.rdlc"
        End If


        mustrarInforme.NombreRecursoRdlc = NombreInforme & "Report.rdlc"
        mustrarInforme.ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
        mustrarInforme.Show()

    End Sub

    ''' <summary>
    ''' True shows a new wait form with a fixed message, and False closes the one created by the
    ''' last True call.
    ''' </summary>
    Private Sub Espera(ByVal activar As Boolean)
        If activar Then
            esperaReport = New Utilidades.frmEspera(" La información del contrato que solicitó se está obteniendo. Espere unos instantes")
            esperaReport.Show()
        Else
            esperaReport.Cerrar()
        End If
    End Sub

End Class

Public Class MostrarDescuento
    Private esperaReport As Utilidades.frmEspera
    Private mCargarDatos As GenerarListado
    Private mThreadCarga As System.Threading.Thread

    ''' <summary>
    ''' Follows the same flow as MostrarContrato, with three discount values stored on the loader
    ''' for CrearListadoDescuento.
    ''' </summary>
    Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal codDescuento As String, ByVal fechaDescuento As DateTime, ByVal valorDescuento As Integer)

        mCargarDatos = New GenerarListado(bd)
        mCargarDatos.codDescuento = codDescuento
        mCargarDatos.fechaDescuento = fechaDescuento
        mCargarDatos.ValorDescuento = valorDescuento
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoDescuento)
        mThreadCarga.Start()

        Espera(True)

        'Hasta que no termine el thread de carga
        Dim continuarEspera As Boolean = True
        Do
            continuarEspera = mThreadCarga.IsAlive
            ' We give time to the OS so it can interact with us
            System.Windows.Forms.Application.DoEvents()
            If continuarEspera = False Then
                Call Espera(False)
            End If
        Loop While continuarEspera

        Dim mustrarInforme As New frmGrafico
        mustrarInforme.tabla = mCargarDatos.listaResultado
        mustrarInforme.nomArchivo = ""

        Dim NombreInforme As String = "ImpresionVentas.vencimiento_descuento.rdlc"
        mustrarInforme.NombreRecursoRdlc = NombreInforme & "Report.rdlc"
        mustrarInforme.ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
        mustrarInforme.Show()

    End Sub

    Private Sub Espera(ByVal activar As Boolean)
        If activar Then
            esperaReport = New Utilidades.frmEspera(" La información del contrato que solicitó se está obteniendo. Espere unos instantes")
            esperaReport.Show()
        Else
            esperaReport.Cerrar()
        End If
    End Sub

End Class
