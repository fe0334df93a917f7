' Sends a user question (series, text, program, email, name) to a remote web service over a
' channel built from a basic HTTP binding. Constructing the object performs the send straight
' away. The question is only submitted when the service reports itself active. Any exception is
' absorbed after the channel and factory are aborted, so the caller gets no signal of failure.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Web
Imports Newtonsoft.Json
Imports System.Net.Http
Imports FirmaXadesNet
Imports FirmaXadesNet.Crypto
Imports FirmaXadesNet.Upgraders
Imports FirmaXadesNet.Signature.Parameters

Public Class EnvioPreguntas

    Private _Serie As String
    Private _Pregunta As String
    Private _Programa As String
    Private _Email As String
    Private _Nombre As String

    Sub New(serie As String, pregunta As String, programa As String, email As String, nombre As String)
        _Serie = serie
        _Pregunta = pregunta
        _Programa = programa
        _Email = email
        _Nombre = nombre

        ' Creating an instance is itself the network call, and it blocks until the call finishes
        ' or fails.
        Me.GuardarPreguntas()

    End Sub


    Sub GuardarPreguntas()

        Dim channelFactory As ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1) = Nothing
        Dim servicio As ActualizacionesAzure.IService1 = Nothing
        Try

            Dim binding As New ServiceModel.BasicHttpBinding()
            Dim endpointAddress As New ServiceModel.EndpointAddress("https://actualizaciones.example/Service1.svc")
            channelFactory = New ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1)(binding, endpointAddress)
            servicio = channelFactory.CreateChannel()

            ' When the service reports inactive, nothing is sent, and the channel is still closed
            ' normally below.
            If servicio.EstaActivo() Then
                servicio.GuardarPreguntas(_Serie, _Pregunta, _Programa, _Email, _Nombre)
            End If

            ' The proxy from CreateChannel also implements IClientChannel, so it is closed before
            ' its factory.
            Dim canal = CType(servicio, ServiceModel.IClientChannel)
            canal.Close()
            channelFactory.Close()

        Catch ex As Exception
            ' Abort is used instead of Close because Close on a faulted channel can throw again;
            ' the error is not rethrown.
            If servicio IsNot Nothing Then CType(servicio, ServiceModel.IClientChannel).Abort()
            If channelFactory IsNot Nothing Then channelFactory.Abort()
        End Try

    End Sub

End Class
