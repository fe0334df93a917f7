/*
 * Sends one question to a WCF service as soon as the object is built: the constructor stores the
 * five values and calls GuardarPreguntas, which opens a basic HTTP channel to the configured
 * address, checks EstaActivo and only then sends them. Every exception is swallowed, so the caller
 * never learns whether the question was stored.
 */
using FacturacionElectronicaPV.ActualizacionesAzure;
using System;
using System.ServiceModel;

public class EnvioPreguntas
{
    string Serie;
    string Pregunta;
    string Programa;
    string Email;
    string Nombre;
    public EnvioPreguntas(string serie, string pregunta, string programa, string email, string nombre)
    {
        Serie = serie;
        Pregunta = pregunta;
        Programa = programa;
        Email = email;
        Nombre = nombre;

        // Runs inside the constructor, so creating the object is the send itself.
        GuardarPreguntas();
    }

    private void GuardarPreguntas()
    {
        IClientChannel clientChannel = null;
        ChannelFactory<IService1> channelFactory = null;

        try
        {
            BasicHttpBinding binding = new BasicHttpBinding();
            EndpointAddress endpoint = new EndpointAddress(ChatAsistente.My.MySettings.Default.UrlServicioPreguntas);

            channelFactory = new ChannelFactory<IService1>(binding, endpoint);
            IService1 channel = channelFactory.CreateChannel(); 

            // Get the client channel to properly manage the connection
            clientChannel = (IClientChannel)channel;

            // When EstaActivo returns false nothing is sent, but the channels below are still
            // closed.
            if (channel.EstaActivo())
            {
                channel.GuardarPreguntas(Serie, Pregunta, Programa, Email, Nombre);
            }

            // Properly close the connections
            if (clientChannel != null && clientChannel.State == CommunicationState.Opened)
            {
                clientChannel.Close();
            }

            if (channelFactory != null && channelFactory.State == CommunicationState.Opened)
            {
                channelFactory.Close();
            }
        }
        catch (Exception)
        {
            // Asegurarse de cerrar los objetos WCF correctamente
            try
            {
                // Abort instead of Close, since Close on a faulted channel throws; the empty catch
                // stops a second exception leaving the method.
                if (clientChannel != null && clientChannel.State != CommunicationState.Closed)
                {
                    clientChannel.Abort();
                }

                if (channelFactory != null && channelFactory.State != CommunicationState.Closed)
                {
                    channelFactory.Abort();
                }
            }
            catch { }
        }
    }
}
