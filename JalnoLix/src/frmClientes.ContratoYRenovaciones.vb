' Handles contract printing, renewal notices, the definitive flag, program upgrades and call
' counting for the client form. Queries are built as SQL text and read through
' _conexionBd.ConsultaBD readers, which are closed once read, while writes go through GrabacionBD,
' Update_BD_Local and Delete_BD_Local. The methods share _conexionBd, _Utilidades1 and the form's
' codigo value. ActualizarNumLLamadas relies on ObtenerNumLlamadas to read the stored count before
' it writes a new one.
Imports System.IO
Imports ConexionBD.ConexionBD
Imports System.Data.OleDb
Imports System.Math
Imports Utilidades
Imports JalnoLix.Utiles
Namespace Global.Clientes
Partial Public Class frmClientes
    Inherits System.Windows.Forms.Form

    Private _Utilidades1 As Utilidades.Utilidades1
    Private _conexionBd As ConexionBD.ConexionBD

    ''' <summary>
    ''' Leaves exactly one row in DatosForm_245 for the report to read. Col001 holds the file
    ''' prefix, Col002 the client name, Col003 to Col007 the company name and address from
    ''' EmpresaConfi, and Col008 a file URL to the stored contract. If either the client or the
    ''' EmpresaConfi row is missing, the table is left untouched.
    ''' </summary>
    Public Sub ImprimirContratoConfi(ByVal conexionInformes As System.Data.OleDb.OleDbConnection, ByVal codigo As Long)
        Dim contratoDef As String = "ContratoMantenimientoDRKonta"
        Dim sentencia As String = "Select * from Clientes where codCliente=" & codigo
        Dim TbDatos As OleDbDataReader = _conexionBd.ConsultaBD(sentencia)
        If TbDatos.Read Then
            Dim TbDatosAux As OleDbDataReader = _conexionBd.ConsultaBD("Select * from EmpresaConfi")
            If TbDatosAux.Read Then
                ' Opens the report connection only when it is closed, and this method does not
                ' close it afterwards.
                If conexionInformes.State <> ConnectionState.Open Then
                    conexionInformes.Open()
                End If
                Dim conec As New ConexionBD.ConexionBD(conexionInformes, -1, -1)
                ' Clears the table first so that rows from an earlier print never reach the
                ' report.
                Dim resFor = conec.GrabacionBD("DELETE FROM DatosForm_245")
                Dim nomFich As String = ""
                Dim rutaCont As String = ""
                If Not IsDBNull(TbDatosAux("rutaCont")) Then
                    If TbDatosAux("rutaCont").ToString.Length > 0 Then
                        nomFich = "ContratoCliente_"
                        rutaCont = "file:///" & Replace(TbDatosAux("rutaCont").ToString, "'", "''") & ".PDF"
                        contratoDef = "ContratoMantenimientoDrKontaHistorico"

                    End If
                End If

                ' Every text value has its single quotes doubled so it stays inside its SQL
                ' literal. rutaCont was already escaped when it was built.
                sentencia = "INSERT INTO DatosForm_245 (Col001,Col002,Col003,Col004,Col005,Col006,Col007,Col008) values ('" & nomFich & "','" & Replace(TbDatos("nombre").ToString, "'", "''") & "'," &
                    "'" & Replace(TbDatosAux("nombre").ToString, "'", "''") & "'," &
                    "'" & Replace(TbDatosAux("Direccion").ToString, "'", "''") & "','" & Replace(TbDatosAux("codPostal").ToString, "'", "''") & "','" & Replace(TbDatosAux("localidad").ToString, "'", "''") & "','" & Replace(TbDatosAux("provincia").ToString, "'", "''") &
                    "','" & rutaCont & "')"
                resFor = conec.GrabacionBD(sentencia)

            End If

            ' The EmpresaConfi reader only exists inside the client branch, so it is closed here
            ' and not with TbDatos.
            TbDatosAux.Close()
        End If
        TbDatos.Close()
    End Sub


    Private Sub btnEnviarCorreo_Click(sender As Object, e As EventArgs)
        ' Starts the mail program from a path two folders above the startup folder and does not
        ' wait for it to finish.
        Dim Proceso = Process.Start(Application.StartupPath & "\..\..\EnviarMailPersonalizado\EnvioMailPersonalizado.exe")
    End Sub

    Private Sub btnEnviarMensaje_Click(sender As Object, e As EventArgs)
        Dim Msm As New EnvioMensajes.frmMensaje(_conexionBd, _Utilidades1, codigo, "")
        Dim resultado = Msm.ShowDialog
    End Sub

    Private Sub btnCopiarMovil_Click(sender As Object, e As EventArgs)
        Me.txtWhatsapp.Text = txtMovil.Text
    End Sub

    ''' <summary>
    ''' For each Whatsapp_Local row, it looks up the client type, maps it to program names and sends
    ''' the annual licence notice. It then marks the row as processed with the current time. The
    ''' date filter compares formatted text under the given collation.
    ''' </summary>
    Private Sub btnEnviarRenovaciones_Click(sender As Object, e As EventArgs)
        'Coge los clientes del Whatsapp de un check Notificado a Si y que 
        'la fecha notificación sea menos que hoy, y les envía un mensaje
        If MsgBox("Estas Seguro2 de Enviar los Avisos de Renovaciones", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            ' The yellow colour is not reset anywhere in this method.
            btnEnviarRenovaciones.BackColor = Color.Yellow
            Dim hayClientes As Boolean = False
            Dim sentencia As String = "Select * from Whatsapp_Local where notificado='Si' and Fechanotificacion<'" & Date.Now.ToString(fmtFecha) & "' COLLATE Modern_Spanish_CI_AS"
            Dim TbDatos As OleDbDataReader = _conexionBd.ConsultaBD(sentencia)
            While TbDatos.Read
                Dim codCliente As Long = TbDatos("codCliente")
                Dim telefono As String = IIf(IsDBNull(TbDatos("telefono")), "", TbDatos("telefono"))
                Dim nombre As String = IIf(IsDBNull(TbDatos("nombre")), "", TbDatos("nombre"))
                Dim codTipoCliente As Long = IIf(IsDBNull(TbDatos("codTipoCliente")), -1, TbDatos("codTipoCliente"))
                Dim tipoCliente As String = ObtenerTipoCliente(codCliente)
                Dim programaLic As String = ""
                Dim programaAct As String = ""
                obtenerProgramaLic(tipoCliente, programaLic, programaAct)
                Dim EnvioEmail As New EnvioEmail.EnviarCorreo(_conexionBd, _Utilidades1)

                EnvioEmail.EnviarMensajeNotificacionLicAnual(nombre, tipoCliente, telefono, programaAct, programaLic)

                ' The update is keyed only by codCliente, so every row for that client is marked.
                Dim res As Integer = _conexionBd.Update_BD_Local("Whatsapp_Local", "procesado=1,Fechanotificacion='" & Date.Now & "'", "codCliente=" & codCliente)

                hayClientes = True
            End While
            TbDatos.Close()
            ' The delete runs only when at least one row was read. It then removes every row with
            ' procesado=1, including rows marked before this run.
            If hayClientes Then
                _conexionBd.Delete_BD_Local("Whatsapp_Local", "procesado=1")
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty type leaves both ByRef values as the caller passed them. Otherwise "Avanza" is
    ''' matched case-sensitively and KRAYKON case-insensitively. For example, "Plan Kraykon" gives
    ''' KRayKon, and the current program is set to KRayStar in every branch.
    ''' </summary>
    Private Sub obtenerProgramaLic(tipoCliente As String, ByRef programaLic As String, ByRef ProgramaAct As String)
        If tipoCliente.Length > 0 Then
            If tipoCliente.Contains("Avanza") Then
                programaLic = "Avanza"
                ProgramaAct = "KRayStar"

            ElseIf UCase(tipoCliente).Contains("KRAYKON") Then
                programaLic = "KRayKon"
                ProgramaAct = "KRayStar"

            Else
                programaLic = "KRayStar"
                ProgramaAct = "KRayStar"

            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns an empty string when the client is missing, has no matching type or has a null
    ''' description.
    ''' </summary>
    Public Function ObtenerTipoCliente(CodCliente As Long) As String
        Dim tipoCliente As String = ""
        Dim sentencia As String = "Select TipoClientes.desTipoCliente from Clientes,TipoClientes where  TipoClientes.codTipoCliente=Clientes.codTipoCliente and codCliente=" & CodCliente
        Dim TbDatos As OleDbDataReader = _conexionBd.ConsultaBD(sentencia)
        If TbDatos.Read Then
            tipoCliente = IIf(IsDBNull(TbDatos("desTipoCliente")), "", TbDatos("desTipoCliente"))
        End If
        TbDatos.Close()
        Return tipoCliente

    End Function


    ''' <summary>
    ''' Clears the defectuoso flag and its reason only when compPDef finds no unsigned questionnaire
    ''' for codigo.
    ''' </summary>
    Private Sub btnDefinitivo_Click(sender As Object, e As EventArgs)
        Dim sentencia As String = "Update Clientes set defectuoso=false,razonDefectuoso='' where codCliente=" & codigo
        If Not compPDef(codigo) Then
            Dim resultado = _conexionBd.GrabacionBD(sentencia)

            Dim result = MsgBox("Equipo marcado como Definitivo", MsgBoxStyle.OkOnly)
        Else
            MsgBox("No se puede marcar como definitivo ya que el cliente tiene un Presupuesto del servicio Alta Web sin firmar.", MsgBoxStyle.OkOnly)
        End If

    End Sub

    ''' <summary>
    ''' Returns True as soon as a single unsigned Cuestionario_ActivacionKonta row exists for the
    ''' client.
    ''' </summary>
    Private Function compPDef(ctPD As Long) As Boolean
        Dim esta As Boolean = False
        Dim sentencia As String = "Select * from Cuestionario_ActivacionKonta where firmado=0 and codCliente=" & ctPD
        Dim Tb As OleDbDataReader = _conexionBd.ConsultaBD(sentencia)
        If Tb.Read Then
            esta = True
        End If
        Tb.Close()
        Return esta
    End Function



    ''' <summary>
    ''' The upgrade form opens only when the program selection returns OK, and it receives the
    ''' selected codPrograma.
    ''' </summary>
    Private Sub btnUpgrade_Click(sender As Object, e As EventArgs)
        Dim FrmSelProg As frmSelPrograma = New frmSelPrograma(_conexionBd, _Utilidades1)
        Dim resultado = FrmSelProg.ShowDialog()
        If resultado = DialogResult.OK Then
            Dim frmUpgrade As frmClientesActualizacion = New frmClientesActualizacion(_conexionBd, _Utilidades1, FrmSelProg.codPrograma)
            resultado = frmUpgrade.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The count is read as text from the first matching row. A null becomes "0" through IIf, an
    ''' empty string gives 0, and any other text is converted implicitly to Long, which fails for
    ''' non-numeric text.
    ''' </summary>
    Public Function ObtenerNumLlamadas() As Long
        Dim numLlamadas As Long = 0
        Dim sentencia As String = "Select * from Whatsapp_Local "
        ' When codigo is -1, the query filters on the creado value instead of the client code.
        If codigo = -1 Then
            sentencia += " where creado='1/1/3999'"
        Else
            sentencia += " where codCliente=" & codigo
        End If
        Dim TbDatos As OleDbDataReader = _conexionBd.ConsultaBD(sentencia)
        If TbDatos.Read Then
            Dim strLlamadas As String = IIf(IsDBNull(TbDatos("numLlamadas")), 0, TbDatos("numLlamadas"))
            If strLlamadas.Length = 0 Then
                numLlamadas = 0
            Else
                numLlamadas = strLlamadas
            End If
        End If
        TbDatos.Close()
        Return numLlamadas
    End Function

    ''' <summary>
    ''' Writes the count plus one back as quoted text. For example, a stored '4' becomes '5'. The
    ''' label changes only when Update_BD_Local returns more than zero.
    ''' </summary>
    Public Sub ActualizarNumLLamadas()
        Dim numLlamadas = ObtenerNumLlamadas()
        numLlamadas += 1
        Dim sentencia As String = "numLlamadas='" & numLlamadas & "'"
        Dim res = _conexionBd.Update_BD_Local("Whatsapp_Local", sentencia, "codCliente=" & codigo)

        If res > 0 Then
            lblNumLlamadas.Text = numLlamadas
        End If
    End Sub


End Class
End Namespace
