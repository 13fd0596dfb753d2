using System.Collections.Generic;
using System.IO;
using System.Linq;
using MimeKit;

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

        /// <summary>Mensajes llegados desde la foto "antes", en orden de llegada.</summary>
        public static List<MimeMessage> Nuevos(HashSet<string> antes)
        {
            return Mensajes().Where(f => !antes.Contains(f)).OrderBy(f => Path.GetFileName(f))
                .Select(f => MimeMessage.Load(f)).ToList();
        }
    }
}
