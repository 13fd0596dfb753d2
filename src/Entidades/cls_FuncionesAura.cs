/*
 * Sends documents to a process web service and queries them back, choosing one of three proxies
 * (MiviRiaDES, MiviRiaTEST, MiviRiaPROD) by the exact text of pm_Ambiente. Every call forces TLS
 * 1.2, builds a fresh proxy with its URL from Parametros, and authenticates with ApiKey and
 * UserData cookies scoped to that URL's host. m_IntegrarDocumentos maps the service's integer
 * result to a Spanish status message. m_ConsultarDocumento passes the service's XML text through
 * ProcesarRespuesta, which deserializes it with the classes at the end of the file. Both methods
 * report errors as strings instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Xml.Serialization;

namespace GestorDocumental.Entidades
{
    public class cls_FuncionesAura
    {
        /// <summary>
        /// Returns a readable status string. Input checks, bad environments, service codes and
        /// exceptions all come back as text.
        /// </summary>
        public string m_IntegrarDocumentos(int idProceso, string pm_Ambiente, byte[] pm_Contenido, string pm_name, int pm_IDBliblioteca)
        {
            int res;
            string ApiKey = "";

            try
            {
                // An empty but non-null byte array passes this check. Only null content or an
                // idProceso of 0 is rejected.
                if ((pm_Contenido != null) && (idProceso != 0))
                {
                    // The comparison is exact and case-sensitive, so "des" falls through to
                    // default.
                    switch (pm_Ambiente)
                    {
                        case "DES":
                            {
                                // ServicePointManager is process-wide, so this setting also
                                // applies to other outgoing connections in the process.
                                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
                                var ws = new MiviRiaDES.AuraPortalProcesos();
                                ApiKey = Parametros.ApiKeyAuraDES;
                                var cookieK = new Cookie("ApiKey", ApiKey);
                                var cookieU = new Cookie("UserData", Parametros.UserDataAura);
                                ws.Url = Parametros.Url_DES;
                                var uri = new Uri(ws.Url);
                                // Both cookies take the host of the configured URL so the
                                // container sends them to that service.
                                cookieK.Domain = uri.Host;
                                cookieU.Domain = uri.Host;
                                // A new container is created for each call, so no cookies are kept
                                // between calls.
                                ws.CookieContainer = new CookieContainer();
                                ws.CookieContainer.Add(cookieK);
                                ws.CookieContainer.Add(cookieU);
                                // The final argument is always 0 here.
                                res = ws.PanelDocIntegrar(idProceso, pm_IDBliblioteca, pm_Contenido, pm_name, 0);

                                break;
                            }
                        case "TEST":
                            {
                                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
                                // Same steps as DES, using the TEST proxy, key and URL.
                                var ws = new MiviRiaTEST.AuraPortalProcesos();
                                ApiKey = Parametros.ApiKeyAuraTEST;
                                var cookieK = new Cookie("ApiKey", ApiKey);
                                var cookieU = new Cookie("UserData", Parametros.UserDataAura);
                                ws.Url = Parametros.Url_TEST;
                                var uri = new Uri(ws.Url);
                                cookieK.Domain = uri.Host;
                                cookieU.Domain = uri.Host;
                                ws.CookieContainer = new CookieContainer();
                                ws.CookieContainer.Add(cookieK);
                                ws.CookieContainer.Add(cookieU);
                                res = ws.PanelDocIntegrar(idProceso, pm_IDBliblioteca, pm_Contenido, pm_name, 0);
                                break;
                            }
                        case "PROD":
                            {
                                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
                                // Same steps as DES, using the PROD proxy, key and URL.
                                var ws = new MiviRiaPROD.AuraPortalProcesos();
                                ApiKey = Parametros.ApiKeyAuraPROD;
                                var cookieK = new Cookie("ApiKey", ApiKey);
                                var cookieU = new Cookie("UserData", Parametros.UserDataAura);
                                ws.Url = Parametros.Url_PROD;
                                var uri = new Uri(ws.Url);
                                cookieK.Domain = uri.Host;
                                cookieU.Domain = uri.Host;
                                ws.CookieContainer = new CookieContainer();
                                ws.CookieContainer.Add(cookieK);
                                ws.CookieContainer.Add(cookieU);
                                res = ws.PanelDocIntegrar(idProceso, pm_IDBliblioteca, pm_Contenido, pm_name, 0);
                                break;
                            }
                        default:
                            {
                                // 1 marks an unknown environment so that the next switch reports
                                // "Ambiente no válido".
                                res = 1;
                                break;
                            }
                    }
                    // Only the listed codes get a fixed message; any other, for example -3,
                    // becomes "Código de Devolución no reconocido: -3".
                    switch (res)
                    {
                        case 0:
                            { return "Actualizado"; }
                        case 1:
                            { return "Ambiente no válido"; }
                        case -2:
                            { return "El proceso ha terminado. No se pueden vincular documentos."; }
                        case -6:
                            { return "El término indicado no existe."; }
                        case -7:
                            { return "El término no es de tipo 'Biblioteca'."; }
                        case -8:
                            { return "El proceso indicado no existe."; }
                        case -9:
                            { return "Error indefinido."; }
                        default:
                            { return "Código de Devolución no reconocido: " + res; }
                    }
                }
                else
                {
                    // The idProceso check comes first, so a call that is missing both inputs
                    // reports "no hay id proceso".
                    if (idProceso == 0)
                    { return "no hay id proceso"; }
                    else
                        return "Sin documento";
                }
            }
            catch (Exception ex)
            {
                // Failures from the Uri constructor, the proxy or the network all end up here as
                // "Error: " plus the message.
                return "Error: " + ex.Message;
            }

        }

        /// <summary>
        /// Returns the document data text that ProcesarRespuesta extracts, or a string starting
        /// with "Error" or "Falta".
        /// </summary>
        public string m_ConsultarDocumento(int IdDocumento, string pm_Ambiente)
        {
            string res = "";
            string ApiKey = "";

            try
            {
                // Only 0 is rejected; negative ids reach the service.
                if (IdDocumento != 0)
                {
                    switch (pm_Ambiente)
                    {
                        case "DES":
                            {
                                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
                                var ws = new MiviRiaDES.AuraPortalProcesos();
                                ApiKey = Parametros.ApiKeyAuraDES;
                                var cookieK = new Cookie("ApiKey", ApiKey);
                                var cookieU = new Cookie("UserData", Parametros.UserDataAura);
                                ws.Url = Parametros.Url_DES;
                                var uri = new Uri(ws.Url);
                                cookieK.Domain = uri.Host;
                                cookieU.Domain = uri.Host;
                                ws.CookieContainer = new CookieContainer();
                                ws.CookieContainer.Add(cookieK);
                                ws.CookieContainer.Add(cookieU);
                                // The service returns XML as plain text, and ProcesarRespuesta
                                // interprets it.
                                var resultadoBruto = ws.PanelDocIntegradoArrayString(IdDocumento);
                                res = ProcesarRespuesta(resultadoBruto);
                                break;

                            }
                        case "TEST":
                            {
                                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
                                var ws = new MiviRiaTEST.AuraPortalProcesos();
                                ApiKey = Parametros.ApiKeyAuraTEST;
                                var cookieK = new Cookie("ApiKey", ApiKey);
                                var cookieU = new Cookie("UserData", Parametros.UserDataAura);
                                ws.Url = Parametros.Url_TEST;
                                var uri = new Uri(ws.Url);
                                cookieK.Domain = uri.Host;
                                cookieU.Domain = uri.Host;
                                ws.CookieContainer = new CookieContainer();
                                ws.CookieContainer.Add(cookieK);
                                ws.CookieContainer.Add(cookieU);
                                var resultadoBruto = ws.PanelDocIntegradoArrayString(IdDocumento);
                                res = ProcesarRespuesta(resultadoBruto);
                                break;

                            }
                        case "PROD":
                            {
                                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
                                var ws = new MiviRiaPROD.AuraPortalProcesos();
                                ApiKey = Parametros.ApiKeyAuraPROD;
                                var cookieK = new Cookie("ApiKey", ApiKey);
                                var cookieU = new Cookie("UserData", Parametros.UserDataAura);
                                ws.Url = Parametros.Url_PROD;
                                var uri = new Uri(ws.Url);
                                cookieK.Domain = uri.Host;
                                cookieU.Domain = uri.Host;
                                ws.CookieContainer = new CookieContainer();
                                ws.CookieContainer.Add(cookieK);
                                ws.CookieContainer.Add(cookieU);
                                var resultadoBruto = ws.PanelDocIntegradoArrayString(IdDocumento);
                                res = ProcesarRespuesta(resultadoBruto);
                                break;
                            }
                        default:
                            {
                                // This text matches the one ProcesarRespuesta gives for
                                // unrecognized XML, so callers see the same message for both
                                // cases.
                                res = "Error:Desconocido";
                                break;
                            }
                    }
                }
                else
                    res = "Falta Id documento";
            }
            catch (Exception ex)
            {
                // Deserialization failures from ProcesarRespuesta also arrive here.
                res = "Error: " + ex.Message;
            }
            return res;
        }

        /// <summary>
        /// Picks the result type by searching for a root tag as a substring, checking the library
        /// document before the error list.
        /// </summary>
        private string ProcesarRespuesta(string resultado)
        {
            string retorno = "";
            // Null, empty or whitespace-only input ends processing here.
            if (string.IsNullOrWhiteSpace(resultado))
            {
                retorno = "Error: Respuesta Vacía";
                return retorno;
            }

            if (resultado.Contains("<BibliotecaDocumentosIntegrados"))
            {
                var serializer = new XmlSerializer(typeof(BibliotecaDocumentosIntegrados));
                var reader = new StringReader(resultado);
                var result = (BibliotecaDocumentosIntegrados)serializer.Deserialize(reader);

                // Each pass overwrites retorno, so with two Table1 rows only the second row's
                // Datos is returned, and Nombre is not used.
                foreach (var item in result.Documentos)
                {
                    retorno = item.Datos;
                }
            }
            else if (resultado.Contains("<Errores"))
            {
                var serializer = new XmlSerializer(typeof(Errores));
                var reader = new StringReader(resultado);
                var result = (Errores)serializer.Deserialize(reader);

                // Again only the last row counts; an Error element holding -8 yields "Error:-8".
                foreach (var item in result.ErroresLista)
                {
                    retorno = "Error:" + item.Error;
                }
            }
            else
            {
                // Text with neither root tag gets this fixed message.
                retorno = "Error:Desconocido";
            }
            return retorno;
        }
    }
    /// <summary>
    /// Each Table1 child of the root becomes one Documento.
    /// </summary>
    [XmlRoot("BibliotecaDocumentosIntegrados")]
    public class BibliotecaDocumentosIntegrados
    {
        [XmlElement("Table1")]
        public List<Documento> Documentos { get; set; }
    }
    /// <summary>
    /// XmlSerializer fills these from child elements named Nombre and Datos.
    /// </summary>
    public class Documento
    {
        public string Nombre { get; set; }
        public string Datos { get; set; }
    }

    /// <summary>
    /// The error list uses the same Table1 row element as the library document.
    /// </summary>
    [XmlRoot("Errores")]
    public class Errores
    {
        [XmlElement("Table1")]
        public List<ErrorInfo> ErroresLista { get; set; }
    }
    public class ErrorInfo
    {
        /// <summary>
        /// Because this is an int, non-numeric text makes Deserialize throw, and
        /// m_ConsultarDocumento catches that.
        /// </summary>
        public int Error { get; set; }
    }
}
