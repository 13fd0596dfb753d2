/*
 * Moves document batches between this program and an HTTP API whose base address comes from
 * Parametros.apiUrl. GuardarDocumentoporLote posts a JSON string built by the caller to
 * /api/GuardarLote and returns the API's own cls_ApiResponse, or a failure response it fills in
 * itself. ObtenerDocumentoporLote reads a batch from /api/ObtenerLote using the system,
 * procedure-type and procedure codes. It then passes each returned file to the SOAP client's
 * m_IntegrarDocumentos, one call per file, and reports the outcome in a cls_Respuesta. Exceptions
 * raised inside their request code are caught and turned into message strings.
 */
using Newtonsoft.Json;
using System;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Text;
using System.Threading.Tasks;

namespace GestorDocumental.Entidades
{
    public class EnviaDatos
    {
        /// <summary>
        /// Returns the server's deserialized reply on an HTTP success status. On a failure status,
        /// a timeout or any other exception it returns a local object with resultadoCorrecto false
        /// and an explanatory mensaje.
        /// </summary>
        public async Task<cls_ApiResponse> GuardarDocumentoporLote(string jsonTask)
        {
            cls_ApiResponse resultado = new cls_ApiResponse();
            try
            {
                using (var client = new HttpClient())
                {
                    // Ampliar el timeout a 15 minutos.
                    client.Timeout = TimeSpan.FromMinutes(15);

                    string apiUrl = Parametros.apiUrl;
                    // The whole endpoint lives in BaseAddress, so PostAsync(string.Empty) posts to
                    // exactly that URI.
                    client.BaseAddress = new Uri(apiUrl + "/api/GuardarLote");
                    client.DefaultRequestHeaders.Accept.Clear();
                    client.DefaultRequestHeaders.Accept.Add(new MediaTypeWithQualityHeaderValue(Parametros.ContentTypeJSON));

                    HttpResponseMessage response = await client.PostAsync(
                        string.Empty,
                        new StringContent(jsonTask, Encoding.UTF8, Parametros.ContentTypeJSON)
                    );

                    // A failure status returns before the body is read, for example a 404 gives
                    // "Error: NotFound - Not Found".
                    if (!response.IsSuccessStatusCode)
                    {
                        resultado.mensaje = $"Error: {response.StatusCode} - {response.ReasonPhrase}";
                        resultado.resultadoCorrecto = false;
                        return resultado;
                    }

                    string responseBody = await response.Content.ReadAsStringAsync();
                    // This replaces the local object entirely, so on success the fields come only
                    // from the server's JSON. A malformed body throws and ends in the general
                    // catch.
                    resultado = JsonConvert.DeserializeObject<cls_ApiResponse>(responseBody);
                }
            }
            catch (TaskCanceledException ex) when (!ex.CancellationToken.IsCancellationRequested)
            {
                // Timeout (operación cancelada internamente por el cliente)
                resultado.mensaje = "Error: La solicitud excedió el tiempo máximo de espera (15 min).";
                resultado.resultadoCorrecto = false;
            }
            catch (Exception exception)
            {
                // Otros errores generales
                resultado.mensaje = "Error: " + exception.Message;
                // Any other exception, including a JSON parse failure, keeps only
                // exception.Message in the reply.
                resultado.resultadoCorrecto = false;
            }

            return resultado;
        }

        /// <summary>
        /// pm_IdBiblioteca arrives as text and is converted for every file. A non-numeric value
        /// throws FormatException, which the catch below records.
        /// </summary>
        public async Task<cls_Respuesta> ObtenerDocumentoporLote(string pm_Ambiente, string pm_IdBiblioteca, string pm_codigoSistema, string pm_CodigoTipoTramite, int pm_IdProceso, string pm_CodigoTramite)
        {
            cls_Respuesta resultado = new cls_Respuesta();
            // The client is created before the try block so that the finally block can Abort it on
            // every path through the try, whether it succeeds or fails.
            VUI_Documento.Micro_serviciosSoap clienteMicroservicios = new VUI_Documento.Micro_serviciosSoapClient();
            try
            {

                using var client = new HttpClient();
                string apiUrl = Parametros.apiUrl;
                // These three codes are escaped so that characters such as '&' or spaces cannot
                // split the query, for example "A&B" becomes "A%26B". Parametros.token is appended
                // as it stands.
                pm_codigoSistema = Uri.EscapeDataString(pm_codigoSistema);
                pm_CodigoTipoTramite = Uri.EscapeDataString(pm_CodigoTipoTramite);
                pm_CodigoTramite = Uri.EscapeDataString(pm_CodigoTramite);
               
                client.BaseAddress = new Uri(apiUrl + "/api/ObtenerLote?"
                    + "Token=" + Parametros.token + "&"
                    + "codigoSistema=" + pm_codigoSistema + "&"
                    + "codigoTipoTramite=" + pm_CodigoTipoTramite + "&"
                    + "codigoTramite=" + pm_CodigoTramite);

                client.DefaultRequestHeaders.Accept.Clear();
                client.DefaultRequestHeaders.Accept.Add(new MediaTypeWithQualityHeaderValue("application/json"));



               
                using HttpResponseMessage response = await client.GetAsync(string.Empty);

                // The body is read whatever the status code, so an error page that is not JSON
                // makes the next line throw.
                string responseBody = await response.Content.ReadAsStringAsync();
                cls_ApiResponse respuesta = JsonConvert.DeserializeObject<cls_ApiResponse>(responseBody);
                // bool.ToString() stores "True" or "False" here.
                resultado.Resultado = respuesta.resultadoCorrecto.ToString();
                if (respuesta != null && respuesta.resultadoCorrecto)
                {
                    // Files are sent one at a time, and the name joins nombre and extension with a
                    // dot, for example "acta" and "pdf" become "acta.pdf".
                    foreach (var archivo in respuesta.archivos)
                    {
                        var integrarDocumentosRequest = new VUI_Documento.m_IntegrarDocumentosRequest()
                        {
                            idProceso = pm_IdProceso,
                            pm_Ambiente = pm_Ambiente,
                            pm_name = archivo.nombre + "." + archivo.extension,
                            pm_IDBliblioteca = Convert.ToInt32(pm_IdBiblioteca),
                            pm_Contenido = archivo.archivo
                        };

                        var integrarDocumentosResult = clienteMicroservicios.m_IntegrarDocumentos(integrarDocumentosRequest);
                        // This is overwritten on each pass, so only the last file's return code is
                        // kept. An empty archivos list leaves it null.
                        resultado.CodigoDevolucion=integrarDocumentosResult.m_IntegrarDocumentosResult;
                    }
                    return resultado;
                }
                else
                {
                    // When the API reports failure, its mensaje becomes the return code.
                    resultado.CodigoDevolucion = respuesta.mensaje;
                }                                
            }
            catch (Exception exception)
            {
                // Concatenating the exception itself stores its full ToString() text, stack trace
                // included, not just the message.
                resultado.CodigoDevolucion = "Error: " + exception;
                resultado.Resultado = "Error";
            }
            finally
            {
                ((System.ServiceModel.ICommunicationObject)clienteMicroservicios).Abort();
            }

            return resultado;
        }

    }
}
