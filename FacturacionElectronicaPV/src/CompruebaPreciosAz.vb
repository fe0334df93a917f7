Imports System.ServiceModel
Imports FacturacionElectronicaPV.ActualizacionesAzure
''' <summary>
''' Clase para comprobar los precios con el servicio de Azure
''' </summary>
Public Class CompruebaPreciosAz

    Private bd As ConexionNet
    Private codProg As Integer = -1
    Private cadCon As String = ""
    Private disco As String = ""
    Private procesadorAzure As String = ""
    Private proc As String = ""
    Private procesador As String

    ''' <summary>
    ''' Only stores the arguments. codProg is the value both price calls send to the service, and it
    ''' stays -1 only if the caller passes -1.
    ''' </summary>
    Sub New(bd As ConexionNet, _disco As String, _proc As String, _procAzure As String, _codProg As Integer)
        Me.bd = bd
        Me.disco = _disco
        Me.proc = _proc
        Me.procesadorAzure = _procAzure
        Me.codProg = _codProg
        Me.cadCon = F.Intf(4737)
    End Sub
    ''' <summary>
    ''' Returns the basic-edition price for codProg. The result is 0 when EstaActivo is False or
    ''' when any step throws, so a 0 cannot be told apart from a failed call.
    ''' </summary>
    Public Function ObtenerPrecioBasico() As Double
        Dim precioB As Double = 0

        Try
            ' This assignment replaces the process-wide protocol set with TLS 1.2 alone, before
            ' the HTTPS channel opens. It applies to every later connection in the process, not
            ' just this one.
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
            ' Transport security requires an https endpoint address; an http address is rejected
            ' when the channel is created or opened.
            Dim bBasica As BasicHttpBinding = New BasicHttpBinding(BasicHttpSecurityMode.Transport)
            Dim remoteAddress As EndpointAddress = New EndpointAddress(F.Intf(1179))

            'Crear un nueva instancia del factory del canal
            Dim servicio As ChannelFactory(Of IService1) = New ChannelFactory(Of IService1)(bBasica, remoteAddress)

            'Creo un objeto del canal a partir de la interfaz base de datos
            Dim servic As IService1 = servicio.CreateChannel()

            ' EstaActivo is its own round trip; the price is requested only when it answers True.
            If servic.EstaActivo Then
                precioB = servic.ObtenerPrecioBasico(codProg)
            End If
            'Se cierra el canal
            Dim proxy As IClientChannel = servic
            ' Close runs only when both service calls return without throwing.
            proxy.Close()

        Catch ex As Exception

        End Try
        Return precioB
    End Function
    ''' <summary>
    ''' Same sequence as ObtenerPrecioBasico for the complete edition, with the same 0 result on an
    ''' inactive service or any exception.
    ''' </summary>
    Public Function ObtenerPrecioCompleto() As Double
        Dim precioC As Double = 0

        Try
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
            Dim bBasica As BasicHttpBinding = New BasicHttpBinding(BasicHttpSecurityMode.Transport)
            Dim remoteAddress As EndpointAddress = New EndpointAddress(F.Intf(1179))

            'Crear un nueva instancia del factory del canal
            Dim servicio As ChannelFactory(Of IService1) = New ChannelFactory(Of IService1)(bBasica, remoteAddress)

            'Creo un objeto del canal a partir de la interfaz base de datos
            Dim servic As IService1 = servicio.CreateChannel()

            If servic.EstaActivo Then
                precioC = servic.ObtenerPrecioCompleto(codProg)
            End If
            'Se cierra el canal
            Dim proxy As IClientChannel = servic
            proxy.Close()

        Catch ex As Exception

        End Try

        Return precioC
    End Function
    Private Sub Actualizar()
        Try
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
            Dim bBasica As BasicHttpBinding = New BasicHttpBinding(BasicHttpSecurityMode.Transport)
            Dim remoteAddress As EndpointAddress = New EndpointAddress(F.Intf(1179))

            'Crear un nueva instancia del factory del canal
            Dim servicio As ChannelFactory(Of IService1) = New ChannelFactory(Of IService1)(bBasica, remoteAddress)

            'Creo un objeto del canal a partir de la interfaz base de datos
            Dim servic As IService1 = servicio.CreateChannel()

            If servic.EstaActivo Then
                Dim precioBasica As String = ""
                Dim sqlMac As String = ""
                ' Apostrophes in disco and procesadorAzure are doubled so they cannot end the SQL
                ' string literal early.
                Dim sq As String = F.Intf(2883) & Replace(disco, "'", "''") & Replace(procesadorAzure, "'", "''") & F.Intf(886)

                'Consultamos para ver si tiene las actualizaciones REGISTRO
                Dim da As DataTableReader = bd.ConsultaBD_DataTableReader(sq)
                If da.Read Then
                    If Not IsDBNull(da.Item(F.Intf(457))) Then
                        sqlMac = CStr(da.Item(F.Intf(457)))

                    End If
                End If
                da.Close()
                precioBasica = CStr(servic.ObtenerPrecioBasico(codProg))

            End If
            'Se cierra el canal
            Dim proxy As IClientChannel = servic
            proxy.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
