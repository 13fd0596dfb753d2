/*
 * Drives two bulk-notification methods of GestorDocumental.Services in process. Each test seeds
 * rows in MariaDB and snapshots the relay mailbox (and, for W6, the log files). It then calls the
 * method, deletes its rows in a finally block, and compares the method's result against the
 * messages that arrived and the log text appended. Every helper opens its own connection, so steps
 * share no database state. The shared "Relé SMTP" collection stops xUnit from running these tests
 * in parallel with the console test, so one test's mail does not enter another's mailbox diff.
 */
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using MimeKit;
using MySqlConnector;
using Xunit;

namespace Notificaciones.Tests
{
    /// <summary>
    /// W6 y W7: llamadas públicas en proceso sobre una instancia de Services. Los trámites se leen de MariaDB a
    /// través del sustituto TDS (procedimientos sp_ConsultaProcesosConValor y Urlfirmas) y los correos salen por
    /// clsNotificacionesLO hacia el relé SMTP sustituto, cuyo buzón se lee aquí.
    /// </summary>
    [Collection("Relé SMTP")]
    public class NotificacionesMasivasTests
    {
        /// <summary>
        /// The tests write straight to the database that sp_ConsultaProcesosConValor and Urlfirmas
        /// read, so seeded rows reach the service without going through it.
        /// </summary>
        const string CadenaMariaDB = "Server=127.0.0.1;Port=3306;User ID=gestor;Password=gestor;Database=gestordocumental";

        /// <summary>
        /// Runs one statement on a fresh connection and returns the affected-row count. Values are
        /// bound by name from (name, value) pairs, so text such as the W6 address list keeps its
        /// semicolons and spaces without SQL quoting.
        /// </summary>
        static int Ejecutar(string sql, params (string, object)[] parametros)
        {
            using (var conexion = new MySqlConnection(CadenaMariaDB))
            using (var comando = new MySqlCommand(sql, conexion))
            {
                conexion.Open();
                foreach (var (nombre, valor) in parametros) comando.Parameters.AddWithValue(nombre, valor);
                return comando.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Counts the rows a stored procedure returns by reading to the end. The name is
        /// concatenated into the CALL text, so it must be a plain identifier of a procedure that
        /// takes no arguments.
        /// </summary>
        static int FilasDelProcedimiento(string procedimiento)
        {
            using (var conexion = new MySqlConnection(CadenaMariaDB))
            using (var comando = new MySqlCommand("CALL " + procedimiento + "()", conexion))
            {
                conexion.Open();
                int filas = 0;
                using (var lector = comando.ExecuteReader()) while (lector.Read()) filas++;
                return filas;
            }
        }

        /// <summary>
        /// Assert.Single fails when no message or several messages carry this exact envelope
        /// recipient, so a duplicate send to the same address also fails the test.
        /// </summary>
        static MimeMessage Para(List<MimeMessage> mensajes, string correo)
        {
            return Assert.Single(mensajes, m => m.Headers["X-Relay-Destinatarios"] == correo);
        }

        // Carpeta de registro de clsLogLO: el ajuste v_RutaFisicaArchivoLogServer de Parametros.
        static string CarpetaLog()
        {
            // Reads a non-public static property by reflection, so the test diffs the same folder
            // the service logs to. A renamed type or property makes GetType or GetProperty return
            // null, which fails here with a NullReferenceException.
            var parametros = typeof(GestorDocumental.Services).Assembly.GetType("GestorDocumental.Parametros");
            return (string)parametros.GetProperty("v_RutaFisicaArchivoLogServer", BindingFlags.Static | BindingFlags.NonPublic)
                .GetValue(null);
        }

        /// <summary>
        /// Byte length of each log file, keyed by full path, taken before the call so that only
        /// later writes are compared.
        /// </summary>
        static Dictionary<string, long> TamanosLog(string carpeta)
        {
            return Directory.GetFiles(carpeta, "Log*.txt").ToDictionary(f => f, f => new FileInfo(f).Length);
        }

        static string TextoNuevoDelLog(string carpeta, Dictionary<string, long> antes)
        {
            string texto = "";
            foreach (string fichero in Directory.GetFiles(carpeta, "Log*.txt"))
            {
                // A file missing from the snapshot was created during the call and is read from
                // offset 0. A known file is read from its old length onward.
                long desde = antes.TryGetValue(fichero, out long tamano) ? tamano : 0;
                // FileShare.ReadWrite lets the read proceed even while the logger still holds the
                // file open for writing.
                using (var lector = new FileStream(fichero, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                {
                    lector.Seek(desde, SeekOrigin.Begin);
                    texto += new StreamReader(lector).ReadToEnd();
                }
            }
            return texto;
        }

        // W6: una dirección válida, una inválida y una lista (se usa su primera dirección válida).
        [Fact]
        public void W6_EnvioNotificacionMasivaUsuario_EnviaCadaTramiteYRegistraLosCorreosInvalidos()
        {
            // Removes leftovers of an aborted earlier run before counting, so the baseline
            // excludes the three test IDs and the +3 check below holds.
            Ejecutar("DELETE FROM procesos WHERE IdProceso IN (960001, 960002, 960003)");
            // The service also processes rows that already exist, so the totals are checked
            // relative to this baseline.
            int previos = FilasDelProcedimiento("sp_ConsultaProcesosConValor");
            // Three cases: a valid address, an address without '@', and a list whose first item is
            // not an address, so the first valid one is 'primero'.
            Ejecutar("INSERT INTO procesos (IdProceso, Referencia, NombreProceso, Correo) VALUES "
                + "(960001, 'PRUEBA-W6-VALIDO', 'Prueba W6', @valido), "
                + "(960002, 'PRUEBA-W6-INVALIDO', 'Prueba W6', @invalido), "
                + "(960003, 'PRUEBA-W6-LISTA', 'Prueba W6', @lista)",
                ("@valido", "cliente.valido@correo.example"),
                ("@invalido", "cliente.sin.arroba.correo.example"),
                ("@lista", "no es correo; primero.lista@correo.example, segundo.lista@correo.example"));
            string carpetaLog = CarpetaLog();
            // Both snapshots are taken after seeding and right before the call, so nothing written
            // during setup counts as new.
            var logAntes = TamanosLog(carpetaLog);
            var buzonAntes = Buzon.Mensajes();
            string resultado;
            try
            {
                resultado = new GestorDocumental.Services().m_EnvioNotificacionMasivaUsuario();
            }
            finally
            {
                // Runs even when the service throws, so a failed run does not leave the three rows
                // behind for the next one.
                Ejecutar("DELETE FROM procesos WHERE IdProceso IN (960001, 960002, 960003)");
            }

            var recibidos = Buzon.Nuevos(buzonAntes);
            string log = TextoNuevoDelLog(carpetaLog, logAntes);
            // The ^ and $ anchors make any extra text fail the match. Assert.True then prints the
            // actual summary as its failure message.
            var cuenta = Regex.Match(resultado,
                @"^Método finalizado\. Total registros: (\d+), Correos enviados: (\d+), Registros omitidos por correo inválido: (\d+)$");
            Assert.True(cuenta.Success, resultado);
            int total = int.Parse(cuenta.Groups[1].Value), enviados = int.Parse(cuenta.Groups[2].Value),
                omitidos = int.Parse(cuenta.Groups[3].Value);
            // Example: with 5 existing rows the summary must say Total 8. Then sent plus omitted
            // must equal 8, every sent mail must be in the mailbox, and each omitted row must add
            // exactly one log line.
            Assert.Equal(previos + 3, total);
            Assert.Equal(total, enviados + omitidos);
            Assert.Equal(enviados, recibidos.Count);
            Assert.Equal(omitidos, Regex.Matches(log, "Correo inválido detectado: ").Count);

            var valido = Para(recibidos, "cliente.valido@correo.example");
            // X-Relay-Usuario and X-Relay-Remitente come from the SMTP envelope (AUTH user and
            // MAIL FROM), not from the message headers the service wrote.
            Assert.Equal("notificaciones", valido.Headers["X-Relay-Usuario"]);
            Assert.Equal("notificaciones@mail.example", valido.Headers["X-Relay-Remitente"]);
            Assert.Equal("cliente.valido@correo.example", ((MailboxAddress)valido.To.Single()).Address);
            Assert.Contains("PRUEBA-W6-VALIDO", valido.Subject);
            Assert.Contains("PRUEBA-W6-VALIDO", valido.TextBody);

            // From the list value only the first valid address gets mail. The next check also
            // rules out the second address being added as an extra recipient.
            var deLista = Para(recibidos, "primero.lista@correo.example");
            Assert.Contains("PRUEBA-W6-LISTA", deLista.Subject);
            Assert.DoesNotContain(recibidos, m => m.Headers["X-Relay-Destinatarios"].Contains("segundo.lista@correo.example"));

            // The invalid row is skipped and logged with its address and reference in this format.
            // Valid and list rows must add no log lines, which is why only the appended text is
            // searched.
            Assert.DoesNotContain(recibidos, m => m.Subject.Contains("PRUEBA-W6-INVALIDO"));
            Assert.Contains("Correo inválido detectado: cliente.sin.arroba.correo.example | Referencia: PRUEBA-W6-INVALIDO", log);
            Assert.DoesNotContain("PRUEBA-W6-VALIDO", log);
            Assert.DoesNotContain("PRUEBA-W6-LISTA", log);
        }

        // W7: cada fila de Urlfirmas recibe su enlace de firma; un correo mal escrito no detiene a los siguientes.
        [Fact]
        public void W7_EnvioNotificacionMasivaUrl_EnviaACadaFirmanteSuEnlace()
        {
            // Cleanup first, so rows left by an earlier run do not inflate the row count.
            Ejecutar("DELETE FROM firmas_pendientes WHERE Referencia = 'PRUEBA-W7'");
            // The doubled '@' makes this address malformed. It is inserted before the good row so
            // the test shows that a bad row does not stop later ones.
            Ejecutar("INSERT INTO firmas_pendientes (Referencia, Correo, Nombre, UrlFirma) VALUES ('PRUEBA-W7', 'firmante.error@@correo.example', 'Firmante Erroneo', 'http://127.0.0.1:8090/firmas')");
            Ejecutar("INSERT INTO firmas_pendientes (Referencia, Correo, Nombre, UrlFirma) VALUES ('PRUEBA-W7', @correo, @nombre, @url)",
                ("@correo", "firmante.prueba@correo.example"),
                ("@nombre", "Firmante de Prueba"),
                ("@url", "http://127.0.0.1:8090/firmas?idGestion=960007&firmador=PRUEBA-W7-000000000000000000000000000000"));
            // Counted after seeding, so it includes both test rows and any existing ones. Exactly
            // one row, the malformed one, is expected to produce no mail, hence filas - 1 below.
            int filas = FilasDelProcedimiento("Urlfirmas");
            var buzonAntes = Buzon.Mensajes();
            string resultado;
            try
            {
                resultado = new GestorDocumental.Services().m_EnvioNotificacionMasivaUrl();
            }
            finally
            {
                Ejecutar("DELETE FROM firmas_pendientes WHERE Referencia = 'PRUEBA-W7'");
            }

            // This method returns fixed text with no counts, so the only evidence of sends is the
            // mailbox.
            Assert.Equal("Método finalizado", resultado);
            var recibidos = Buzon.Nuevos(buzonAntes);
            Assert.Equal(filas - 1, recibidos.Count);
            var mensaje = Para(recibidos, "firmante.prueba@correo.example");
            Assert.Equal("notificaciones", mensaje.Headers["X-Relay-Usuario"]);
            // The display name in To comes from the Nombre column, and the signing link must
            // appear unaltered in the body, query string included.
            var destinatario = (MailboxAddress)mensaje.To.Single();
            Assert.Equal("Firmante de Prueba", destinatario.Name);
            Assert.Contains("PRUEBA-W7", mensaje.Subject);
            Assert.Contains("Firmante de Prueba", mensaje.TextBody);
            Assert.Contains("http://127.0.0.1:8090/firmas?idGestion=960007&firmador=PRUEBA-W7-000000000000000000000000000000", mensaje.TextBody);
        }
    }
}
