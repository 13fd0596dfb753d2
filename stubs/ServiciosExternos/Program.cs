// Sustituto de los servicios externos a los que llama el servicio web (src/Services.cs, src/Entidades):
//  - el servicio SOAP de procesos del portal (AuraPortalProcesos: PanelDocIntegrar, PanelDocIntegradoArrayString)
//    en sus tres entornos, http://127.0.0.1:8091/DES|TEST|PROD/AuraPortalProcesos.asmx (Parametros Url_DES/TEST/PROD);
//  - el servicio SOAP Micro_servicios (m_IntegrarDocumentos), http://127.0.0.1:8092/Micro_servicios.asmx (Web.config);
//  - el API de documentos (POST /api/GuardarLote, GET /api/ObtenerLote), http://127.0.0.1:8093 (Parametros apiUrl).
// Los documentos de los procesos y los lotes se guardan en la base de datos gestordocumental de MariaDB
// (sql/gestordocumental.sql), la misma que leen los procedimientos almacenados, así que los ID coinciden.
// Uso: mono ServiciosExternos.exe <cadena MariaDB> <ApiKey DES> <ApiKey TEST> <ApiKey PROD> <token del API>
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml.Linq;
using MySqlConnector;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace ServiciosExternos
{
    public static class Program
    {
        static string cadena;
        static readonly Dictionary<string, string> clavesAura = new Dictionary<string, string>();
        static string tokenApi;
        static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";
        static readonly XNamespace Tempuri = "http://tempuri.org/";

        public static void Main(string[] args)
        {
            cadena = args[0];
            clavesAura["DES"] = args[1];
            clavesAura["TEST"] = args[2];
            clavesAura["PROD"] = args[3];
            tokenApi = args[4];

            var escucha = new HttpListener();
            escucha.Prefixes.Add("http://127.0.0.1:8091/");
            escucha.Prefixes.Add("http://127.0.0.1:8092/");
            escucha.Prefixes.Add("http://127.0.0.1:8093/");
            escucha.Start();
            Console.WriteLine("Sustitutos en 127.0.0.1: portal de procesos 8091, Micro_servicios 8092, API de documentos 8093");
            while (true)
            {
                HttpListenerContext contexto = escucha.GetContext();
                ThreadPool.QueueUserWorkItem(_ => Atender(contexto));
            }
        }

        static void Atender(HttpListenerContext contexto)
        {
            var peticion = contexto.Request;
            try
            {
                string ruta = peticion.Url.AbsolutePath;
                Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") + " " + peticion.HttpMethod + " " + peticion.Url.Port + ruta);
                switch (peticion.Url.Port)
                {
                    case 8091: AtenderPortal(contexto, ruta); break;
                    case 8092: AtenderMicroServicios(contexto); break;
                    default: AtenderApi(contexto, ruta); break;
                }
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex);
                Responder(contexto, 500, "text/plain", ex.Message);
            }
        }

        // ---- Portal de procesos (SOAP) ----

        static void AtenderPortal(HttpListenerContext contexto, string ruta)
        {
            string[] partes = ruta.Trim('/').Split('/');
            string entorno = partes[0].ToUpperInvariant();
            if (partes.Length != 2 || !clavesAura.ContainsKey(entorno) || !partes[1].Equals("AuraPortalProcesos.asmx", StringComparison.OrdinalIgnoreCase))
            {
                Responder(contexto, 404, "text/plain", "No existe " + ruta);
                return;
            }
            Cookie clave = contexto.Request.Cookies["ApiKey"];
            if (clave == null || clave.Value != clavesAura[entorno] || contexto.Request.Cookies["UserData"] == null)
            {
                Responder(contexto, 401, "text/plain", "ApiKey no válida para " + entorno);
                return;
            }

            XElement operacion = LeerOperacion(contexto);
            string resultado;
            switch (operacion.Name.LocalName)
            {
                case "PanelDocIntegrar":
                    resultado = IntegrarDocumento(
                        (int)Hijo(operacion, "IdProceso"),
                        (int)Hijo(operacion, "IdTerminoBiblioteca"),
                        Convert.FromBase64String((string)Hijo(operacion, "Contenido") ?? ""),
                        (string)Hijo(operacion, "NombreDocumento")).ToString();
                    break;
                case "PanelDocIntegradoArrayString":
                    resultado = DocumentoIntegrado((int)Hijo(operacion, "IdDocumento"));
                    break;
                default:
                    ResponderFalta(contexto, operacion.Name.LocalName);
                    return;
            }
            ResponderSoap(contexto, operacion.Name.LocalName, resultado);
        }

        /// <summary>
        /// Vincula el documento al proceso bajo el término de biblioteca. 0 correcto; -8 si el proceso no existe.
        /// </summary>
        static int IntegrarDocumento(int idProceso, int idBiblioteca, byte[] contenido, string nombre)
        {
            using (var con = new MySqlConnection(cadena))
            {
                con.Open();
                var existe = new MySqlCommand("SELECT COUNT(*) FROM procesos WHERE IdProceso = @IdProceso", con);
                existe.Parameters.AddWithValue("@IdProceso", idProceso);
                if (Convert.ToInt32(existe.ExecuteScalar()) == 0) return -8;

                int punto = nombre.LastIndexOf('.');
                var alta = new MySqlCommand(
                    "INSERT INTO documentos (IdProceso, IdBiblioteca, Nombre, Extension, Contenido) VALUES (@IdProceso, @IdBiblioteca, @Nombre, @Extension, @Contenido)", con);
                alta.Parameters.AddWithValue("@IdProceso", idProceso);
                alta.Parameters.AddWithValue("@IdBiblioteca", idBiblioteca);
                alta.Parameters.AddWithValue("@Nombre", nombre);
                alta.Parameters.AddWithValue("@Extension", punto >= 0 ? nombre.Substring(punto + 1) : "");
                alta.Parameters.AddWithValue("@Contenido", contenido);
                alta.ExecuteNonQuery();
                return 0;
            }
        }

        /// <summary>
        /// El documento como XML BibliotecaDocumentosIntegrados (Nombre, Datos en base64), o Errores con -1 si
        /// no existe.
        /// </summary>
        static string DocumentoIntegrado(int idDocumento)
        {
            using (var con = new MySqlConnection(cadena))
            {
                con.Open();
                var cmd = new MySqlCommand("SELECT Nombre, Contenido FROM documentos WHERE IdDocumento = @IdDocumento", con);
                cmd.Parameters.AddWithValue("@IdDocumento", idDocumento);
                using (var lector = cmd.ExecuteReader())
                {
                    if (!lector.Read())
                        return new XElement("Errores", new XElement("Table1", new XElement("Error", -1))).ToString(SaveOptions.DisableFormatting);
                    return new XElement("BibliotecaDocumentosIntegrados",
                        new XElement("Table1",
                            new XElement("Nombre", lector.GetString(0)),
                            new XElement("Datos", Convert.ToBase64String((byte[])lector["Contenido"])))).ToString(SaveOptions.DisableFormatting);
                }
            }
        }

        // ---- Micro_servicios (SOAP) ----

        static void AtenderMicroServicios(HttpListenerContext contexto)
        {
            if (!contexto.Request.Url.AbsolutePath.Equals("/Micro_servicios.asmx", StringComparison.OrdinalIgnoreCase))
            {
                Responder(contexto, 404, "text/plain", "No existe " + contexto.Request.Url.AbsolutePath);
                return;
            }
            XElement operacion = LeerOperacion(contexto);
            // Only m_IntegrarDocumentos is answered here. Every other operation that
            // Micro_serviciosSoapClient declares, such as m_ObtenerToken or
            // m_IntegrarDocumentosRuta, gets a SOAP fault with status 500 instead of the service's
            // answer.
            if (operacion.Name.LocalName != "m_IntegrarDocumentos")
            {
                ResponderFalta(contexto, operacion.Name.LocalName);
                return;
            }
            string entorno = (string)Hijo(operacion, "pm_Ambiente");
            string texto;
            if (entorno == null || !clavesAura.ContainsKey(entorno))
                texto = "Ambiente no válido";
            else
            {
                int codigo = IntegrarDocumento(
                    (int)Hijo(operacion, "idProceso"),
                    (int)Hijo(operacion, "pm_IDBliblioteca"),
                    Convert.FromBase64String((string)Hijo(operacion, "pm_Contenido") ?? ""),
                    (string)Hijo(operacion, "pm_name"));
                texto = codigo == 0 ? "Actualizado" : "El proceso indicado no existe.";
            }
            ResponderSoap(contexto, "m_IntegrarDocumentos", texto);
        }

        // ---- SOAP común ----

        static XElement LeerOperacion(HttpListenerContext contexto)
        {
            XDocument sobre = XDocument.Load(contexto.Request.InputStream);
            return sobre.Root.Element(Soap + "Body").Elements().First();
        }

        static XElement Hijo(XElement operacion, string nombre)
        {
            return operacion.Elements().FirstOrDefault(e => e.Name.LocalName == nombre);
        }

        static void ResponderSoap(HttpListenerContext contexto, string operacion, string resultado)
        {
            var sobre = new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap),
                new XElement(Soap + "Body",
                    new XElement(Tempuri + (operacion + "Response"),
                        new XElement(Tempuri + (operacion + "Result"), resultado))));
            Responder(contexto, 200, "text/xml; charset=utf-8", "<?xml version=\"1.0\" encoding=\"utf-8\"?>" + sobre.ToString(SaveOptions.DisableFormatting));
        }

        static void ResponderFalta(HttpListenerContext contexto, string operacion)
        {
            var sobre = new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap),
                new XElement(Soap + "Body",
                    new XElement(Soap + "Fault",
                        new XElement("faultcode", "soap:Client"),
                        new XElement("faultstring", "Operación no disponible: " + operacion))));
            Responder(contexto, 500, "text/xml; charset=utf-8", sobre.ToString(SaveOptions.DisableFormatting));
        }

        // ---- API de documentos (JSON) ----

        static void AtenderApi(HttpListenerContext contexto, string ruta)
        {
            var peticion = contexto.Request;
            JObject respuesta;
            if (ruta.Equals("/api/GuardarLote", StringComparison.OrdinalIgnoreCase) && peticion.HttpMethod == "POST")
            {
                string cuerpo;
                using (var lector = new StreamReader(peticion.InputStream, Encoding.UTF8)) cuerpo = lector.ReadToEnd();
                respuesta = GuardarLote(JObject.Parse(cuerpo));
            }
            else if (ruta.Equals("/api/ObtenerLote", StringComparison.OrdinalIgnoreCase) && peticion.HttpMethod == "GET")
            {
                var q = peticion.QueryString;
                respuesta = ObtenerLote(q["Token"], q["codigoSistema"], q["codigoTipoTramite"], q["codigoTramite"]);
            }
            else
            {
                Responder(contexto, 404, "text/plain", "No existe " + peticion.HttpMethod + " " + ruta);
                return;
            }
            Responder(contexto, 200, "application/json; charset=utf-8", respuesta.ToString(Formatting.None));
        }

        static JObject Resultado(bool correcto, int codigoError, string mensaje, JArray archivos = null)
        {
            return new JObject
            {
                ["resultadoCorrecto"] = correcto,
                ["codigoError"] = codigoError,
                ["mensaje"] = mensaje,
                ["archivos"] = archivos,
            };
        }

        /// <summary>Guarda el lote de un trámite; sustituye al lote anterior de los mismos códigos.</summary>
        static JObject GuardarLote(JObject lote)
        {
            if ((string)lote["token"] != tokenApi) return Resultado(false, 401, "Token no válido");
            string sistema = (string)lote["codigoSistema"], tipo = (string)lote["codigoTipoTramite"], tramite = (string)lote["codigoTramite"];
            if (string.IsNullOrEmpty(sistema) || string.IsNullOrEmpty(tipo) || string.IsNullOrEmpty(tramite))
                return Resultado(false, 400, "Faltan codigoSistema, codigoTipoTramite o codigoTramite");
            var archivos = lote["archivos"] as JArray;
            if (archivos == null || archivos.Count == 0) return Resultado(false, 400, "El lote no trae archivos");

            using (var con = new MySqlConnection(cadena))
            {
                con.Open();
                using (var tx = con.BeginTransaction())
                {
                    var borrar = new MySqlCommand("DELETE FROM lotes_archivos WHERE CodigoSistema = @s AND CodigoTipoTramite = @t AND CodigoTramite = @c", con, tx);
                    borrar.Parameters.AddWithValue("@s", sistema);
                    borrar.Parameters.AddWithValue("@t", tipo);
                    borrar.Parameters.AddWithValue("@c", tramite);
                    borrar.ExecuteNonQuery();
                    foreach (JObject archivo in archivos)
                    {
                        var alta = new MySqlCommand(
                            "INSERT INTO lotes_archivos (CodigoSistema, CodigoTipoTramite, CodigoTramite, Usuario, Nombre, Extension, Contenido) VALUES (@s, @t, @c, @u, @n, @e, @a)", con, tx);
                        alta.Parameters.AddWithValue("@s", sistema);
                        alta.Parameters.AddWithValue("@t", tipo);
                        alta.Parameters.AddWithValue("@c", tramite);
                        alta.Parameters.AddWithValue("@u", (string)lote["usuario"]);
                        alta.Parameters.AddWithValue("@n", (string)archivo["nombre"] ?? "");
                        alta.Parameters.AddWithValue("@e", (string)archivo["extension"]);
                        alta.Parameters.AddWithValue("@a", Convert.FromBase64String((string)archivo["archivo"] ?? ""));
                        alta.ExecuteNonQuery();
                    }
                    tx.Commit();
                }
            }
            return Resultado(true, 0, "Lote guardado: " + archivos.Count + " archivo(s) de " + tramite);
        }

        /// <summary>Los archivos guardados para los códigos dados, o resultadoCorrecto false si no hay ninguno.</summary>
        static JObject ObtenerLote(string token, string sistema, string tipo, string tramite)
        {
            if (token != tokenApi) return Resultado(false, 401, "Token no válido");
            var archivos = new JArray();
            using (var con = new MySqlConnection(cadena))
            {
                con.Open();
                var cmd = new MySqlCommand(
                    "SELECT IdArchivo, Nombre, Extension, Contenido FROM lotes_archivos WHERE CodigoSistema = @s AND CodigoTipoTramite = @t AND CodigoTramite = @c ORDER BY IdArchivo", con);
                cmd.Parameters.AddWithValue("@s", sistema ?? "");
                cmd.Parameters.AddWithValue("@t", tipo ?? "");
                cmd.Parameters.AddWithValue("@c", tramite ?? "");
                using (var lector = cmd.ExecuteReader())
                {
                    while (lector.Read())
                    {
                        archivos.Add(new JObject
                        {
                            ["id"] = lector.GetInt32(0),
                            ["nombre"] = lector.GetString(1),
                            ["extension"] = lector.IsDBNull(2) ? null : lector.GetString(2),
                            ["archivo"] = Convert.ToBase64String((byte[])lector["Contenido"]),
                        });
                    }
                }
            }
            if (archivos.Count == 0) return Resultado(false, 404, "No hay archivos para el trámite " + tramite);
            return Resultado(true, 0, archivos.Count + " archivo(s)", archivos);
        }

        static void Responder(HttpListenerContext contexto, int estado, string tipo, string cuerpo)
        {
            byte[] datos = Encoding.UTF8.GetBytes(cuerpo);
            contexto.Response.StatusCode = estado;
            contexto.Response.ContentType = tipo;
            contexto.Response.ContentLength64 = datos.Length;
            contexto.Response.OutputStream.Write(datos, 0, datos.Length);
            contexto.Response.OutputStream.Close();
        }
    }
}
