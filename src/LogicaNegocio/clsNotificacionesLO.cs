/*
 * Builds a plain-text message about a trámite and sends it. Each public method only fills in its
 * own subject and body, then passes them to m_EnviarCorreo. That method reads every SMTP setting
 * from Parametros at call time and opens one new connection per message, so nothing is kept
 * between sends.
 */
using System;
using MailKit.Net.Smtp;
using MailKit.Security;
using MimeKit;

namespace GestorDocumental.LogicaNegocio
{
    /// <summary>
    /// Envía los correos de notificación por el servidor SMTP de Parametros (v_ServidorSMTP,
    /// v_Puerto) con STARTTLS, autenticándose con v_UsuarioAdministrador / v_PassAdministrador y
    /// remitiendo desde v_CorreoAdministrador. Un fallo de envío se lanza al llamador, que lo registra.
    /// </summary>
    public class clsNotificacionesLO
    {
        public void m_EnviarCorreoNotificacion(string pm_Correo, string pm_Referencia, string pm_NombreCliente, string pm_Url)
        {
            // Lines end with Environment.NewLine, so the body has CRLF on Windows and LF on other
            // hosts; a null argument concatenates as empty text.
            string cuerpo = "Estimado/a " + pm_NombreCliente + ":" + Environment.NewLine + Environment.NewLine
                + "Le informamos que su trámite con referencia " + pm_Referencia + " tiene novedades." + Environment.NewLine
                + "Puede consultarlo en: " + pm_Url + Environment.NewLine;

            m_EnviarCorreo(pm_Correo, pm_NombreCliente, "Notificación del trámite " + pm_Referencia, cuerpo);
        }

        public void m_EnviarCorreoUrlFirmas(string pm_Correo, string pm_Referencia, string pm_NombreUsuario, string pm_Url)
        {
            string cuerpo = "Estimado/a " + pm_NombreUsuario + ":" + Environment.NewLine + Environment.NewLine
                + "El trámite con referencia " + pm_Referencia + " tiene documentos pendientes de firma." + Environment.NewLine
                + "Puede firmarlos en: " + pm_Url + Environment.NewLine;

            m_EnviarCorreo(pm_Correo, pm_NombreUsuario, "Firma pendiente del trámite " + pm_Referencia, cuerpo);
        }

        private void m_EnviarCorreo(string pm_Correo, string pm_Nombre, string pm_Asunto, string pm_Cuerpo)
        {
            var mensaje = new MimeMessage();
            mensaje.From.Add(MailboxAddress.Parse(Parametros.v_CorreoAdministrador));
            mensaje.To.Add(new MailboxAddress(pm_Nombre ?? "", pm_Correo));
            mensaje.Subject = pm_Asunto;
            mensaje.Body = new TextPart("plain") { Text = pm_Cuerpo };

            using (var cliente = new SmtpClient())
            {
                // The port is converted on every send, so a Parametros value that is not a number
                // throws before any connection is made.
                cliente.Connect(Parametros.v_ServidorSMTP, Convert.ToInt32(Parametros.v_Puerto), SecureSocketOptions.StartTls);
                cliente.Authenticate(Parametros.v_UsuarioAdministrador, Parametros.v_PassAdministrador);
                cliente.Send(mensaje);
                // Disconnect(true) sends QUIT; if Connect, Authenticate or Send throws, the using
                // block still disposes the client but no QUIT is sent.
                cliente.Disconnect(true);
            }
        }
    }
}
