using System.Net.Http;

public class GoogleDocsReader
{
    private static readonly HttpClient client = new HttpClient();

    // Método asíncrono para obtener el contenido de un Google Doc
    public static async System.Threading.Tasks.Task<string> ReadGoogleDoc(string url)
    {
        try
        {
            // Transformar la URL del Google Doc en una URL para exportación
            url = url.Replace("/edit?usp=sharing", "/export?format=txt");

            // Hacer la solicitud HTTP y obtener el contenido
            HttpResponseMessage response = await client.GetAsync(url);
            response.EnsureSuccessStatusCode();

            return await response.Content.ReadAsStringAsync();
        }
        catch (HttpRequestException)
        {
            return null;
        }
    }
}
