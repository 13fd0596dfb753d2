using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;

namespace Notificaciones.Tests
{
    /// <summary>
    /// Lee la carpeta donde el relé SMTP sustituto (stubs/Smtp) deja cada mensaje recibido como .eml,
    /// con el sobre SMTP en las cabeceras X-Relay-Usuario, X-Relay-Remitente y X-Relay-Destinatarios.
    /// </summary>
    static class Buzon
    {
        public const string Carpeta = "/tmp/smtp_buzon";

        public static HashSet<string> Mensajes()
        {
            Directory.CreateDirectory(Carpeta);
            return new HashSet<string>(Directory.GetFiles(Carpeta, "*.eml"));
        }

        /// <summary>Textos de los mensajes llegados desde la foto "antes", en orden de llegada.</summary>
        public static List<string> Nuevos(HashSet<string> antes)
        {
            return Mensajes().Where(f => !antes.Contains(f)).OrderBy(f => Path.GetFileName(f))
                .Select(f => File.ReadAllText(f)).ToList();
        }

        /// <summary>Valor de una cabecera del mensaje guardado (sin desplegar líneas continuadas).</summary>
        public static string Cabecera(string mensaje, string nombre)
        {
            foreach (string linea in mensaje.Split(new[] { "\r\n" }, StringSplitOptions.None))
            {
                if (linea.Length == 0) break;
                if (linea.StartsWith(nombre + ":", StringComparison.OrdinalIgnoreCase))
                    return linea.Substring(nombre.Length + 1).Trim();
            }
            return null;
        }
    }
}
