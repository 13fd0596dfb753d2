/*
 * Runs the PruebaSmtp console as a separate Mono process. It captures the console's output and
 * checks both the SMTP dialogue it prints and the single message the relay stored.
 */
using System.Diagnostics;
using System.IO;
using Xunit;

namespace Notificaciones.Tests
{
    [Collection("Relé SMTP")]
    public class PruebaSmtpTests
    {
        // C1: la consola (src/Program.cs sin cambios) se ejecuta como la ejecuta su usuario, con Mono,
        // conecta a smtp.sendgrid.net:587 con STARTTLS, se autentica y su correo llega al relé.
        [Fact]
        public void C1_LaConsolaEnviaSuCorreoDePruebaPorStartTlsYLlegaAlRele()
        {
            // Taken before the process starts, so the diff holds only the console's message.
            var antes = Buzon.Mensajes();
            string exe = Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "PruebaSmtp.exe");

            // The path is quoted so a base directory containing spaces still reaches mono as one
            // argument.
            var inicio = new ProcessStartInfo("mono", "\"" + exe + "\"")
            {
                UseShellExecute = false,
                RedirectStandardOutput = true,
                RedirectStandardError = true
            };
            string salida;
            using (Process proceso = Process.Start(inicio))
            {
                // ReadToEnd returns only once the child closes its streams. WaitForExit then
                // bounds the final wait to 60 seconds.
                salida = proceso.StandardOutput.ReadToEnd() + proceso.StandardError.ReadToEnd();
                Assert.True(proceso.WaitForExit(60000), "la consola no terminó");
            }

            // 'C: STARTTLS' shows that the client asked to upgrade to TLS. 235 is the SMTP reply
            // code for successful authentication.
            Assert.Contains("C: STARTTLS", salida);
            Assert.Contains("S: 235", salida);
            Assert.Contains("Email sent successfully!", salida);
            Assert.DoesNotContain("Error:", salida);

            var mensaje = Assert.Single(Buzon.Nuevos(antes));
            // The relay records the AUTH user name as X-Relay-Usuario.
            Assert.Equal("apikey", mensaje.Headers["X-Relay-Usuario"]);
            Assert.Equal("notificaciones@mail.example", mensaje.Headers["X-Relay-Remitente"]);
            Assert.Equal("destinatario@mail.example", mensaje.Headers["X-Relay-Destinatarios"]);
            Assert.Equal("SendGrid SMTP Test with MailKit", mensaje.Subject);
            Assert.Equal("Hello! This is a test email sent through SendGrid SMTP using MailKit.", mensaje.TextBody.Trim());
        }
    }
}
