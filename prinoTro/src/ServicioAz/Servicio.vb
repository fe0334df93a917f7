Namespace ServicioAz
    ''' <summary>
    ''' Opens the client of the licence service (the contract FacturacionElectronicaPV.ActualizacionesAzure holds)
    ''' at the address in the settings (My.Settings.ServicioAz).
    ''' </summary>
    Public Module Servicio
        Public Function Abrir() As FacturacionElectronicaPV.ActualizacionesAzure.Service1Client
            Return New FacturacionElectronicaPV.ActualizacionesAzure.Service1Client(New System.ServiceModel.BasicHttpBinding, New System.ServiceModel.EndpointAddress(My.Settings.ServicioAz))
        End Function

        ''' <summary>
        ''' Records a registration in the licence service (GrabarLicencia): the key typed, the licence type
        ''' (its number, 0 for a letter), the expiry date and the installation's two codes.
        ''' </summary>
        Public Sub GrabarRegistro(ByVal clave As String, ByVal tipo As String, ByVal fechaCaducidad As String, ByVal codigo1 As String, ByVal codigo2 As String)
            Try
                Dim servicio = Abrir()
                Dim datoTPV As String = ""
                servicio.GrabarLicencia(clave, Date.Today, CDate(fechaCaducidad), 0, CInt(Val(tipo)), "", "", "", "", "", datoTPV, 0, codigo1, codigo2, "", 0, 0, "")
                servicio.Close()
            Catch ex As Exception
            End Try
        End Sub
    End Module
End Namespace
