/*
 * Gives the test classes a SOAP client and database helpers. Llamar builds an envelope from
 * ordered parameters, posts it to the service and returns the method's Result element, which Campo
 * reads by child name. BaseDatos and Documentos read what the service wrote, and BibliotecaNueva
 * keeps runs apart. One HttpClient and one Random are shared by all callers.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Security;
using System.Text;
using System.Xml.Linq;
using MySqlConnector;

namespace Servicios.Tests
{
    /// <summary>Llamadas SOAP al servicio en xsp4 y consultas a la base gestordocumental.</summary>
    static class Servicio
    {
        public const string Url = "http://127.0.0.1:8090/Services.asmx";
        public const string Usuario = "servicio";
        public const string Clave = "clave-servicio";
        static readonly XNamespace Tempuri = "http://tempuri.org/";
        /// <summary>
        /// One shared client. A call longer than two minutes is cancelled and surfaces from .Result
        /// as an AggregateException.
        /// </summary>
        static readonly HttpClient cliente = new HttpClient { Timeout = TimeSpan.FromMinutes(2) };

        /// <summary>Llama al método web con sus parámetros en orden y devuelve el elemento {método}Result.</summary>
        public static XElement Llamar(string metodo, params (string nombre, object valor)[] parametros)
        {
            var cuerpo = new StringBuilder();
            // Parameters become child elements in the given order, each value passed through
            // Convert.ToString and XML-escaped. Ints and strings both work, and a value such as
            // 'A&B' stays well-formed.
            foreach (var p in parametros)
                cuerpo.Append("<" + p.nombre + ">" + SecurityElement.Escape(Convert.ToString(p.valor)) + "</" + p.nombre + ">");
            string sobre = "<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\">"
                + "<soap:Body><" + metodo + " xmlns=\"http://tempuri.org/\">" + cuerpo + "</" + metodo + "></soap:Body></soap:Envelope>";
            var peticion = new HttpRequestMessage(HttpMethod.Post, Url) { Content = new StringContent(sobre, Encoding.UTF8, "text/xml") };
            // ASMX dispatches SOAP 1.1 requests by this quoted header, which must be the tempuri
            // namespace plus the method name.
            peticion.Headers.Add("SOAPAction", "\"http://tempuri.org/" + metodo + "\"");
            HttpResponseMessage respuesta = cliente.SendAsync(peticion).Result;
            string texto = respuesta.Content.ReadAsStringAsync().Result;
            // Non-success statuses, including SOAP faults sent as HTTP 500, throw with the body
            // text so the test output shows the fault.
            if (!respuesta.IsSuccessStatusCode) throw new Exception(metodo + ": HTTP " + (int)respuesta.StatusCode + " " + texto);
            // Single() throws if the response lacks the {method}Result element or repeats it.
            return XDocument.Parse(texto).Descendants(Tempuri + (metodo + "Result")).Single();
        }

        /// <summary>
        /// Returns null when the child element is absent and an empty string when it is present but
        /// empty.
        /// </summary>
        public static string Campo(XElement resultado, string nombre) => (string)resultado.Element(Tempuri + nombre);

        /// <summary>
        /// Returns an open connection that the caller owns and must dispose.
        /// </summary>
        public static MySqlConnection BaseDatos()
        {
            var con = new MySqlConnection("Server=127.0.0.1;Port=3306;User ID=gestor;Password=gestor;Database=gestordocumental");
            con.Open();
            return con;
        }

        /// <summary>Documentos (nombre, contenido) de un proceso bajo una biblioteca, por orden de alta.</summary>
        public static List<(string nombre, byte[] contenido)> Documentos(int idProceso, int idBiblioteca)
        {
            var lista = new List<(string, byte[])>();
            using (var con = BaseDatos())
            {
                var cmd = new MySqlCommand("SELECT Nombre, Contenido FROM documentos WHERE IdProceso = @p AND IdBiblioteca = @b ORDER BY IdDocumento", con);
                cmd.Parameters.AddWithValue("@p", idProceso);
                cmd.Parameters.AddWithValue("@b", idBiblioteca);
                using (var r = cmd.ExecuteReader())
                    while (r.Read()) lista.Add((r.GetString(0), (byte[])r["Contenido"]));
            }
            return lista;
        }

        static readonly Random azar = new Random();

        /// <summary>Biblioteca sin documentos, para que cada ejecución escriba en la suya.</summary>
        public static int BibliotecaNueva()
        {
            // Random is not thread-safe and this instance is shared, hence the lock. Next excludes
            // its upper bound, so values run from 100000 to 999998. Two runs picking the same
            // number is unlikely but not ruled out.
            lock (azar) return azar.Next(100000, 999999);
        }
    }
}
