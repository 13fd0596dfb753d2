/*
 * Covers the error branches and text rules that W1-W5 rely on. SOAP cases go through
 * Servicio.Llamar or the MetodosWebTests helpers. ObtenerNombre, EliminaCaracteres and the
 * cls_FuncionesAura methods are called directly in process, so their rules are checked apart from
 * the web layer.
 */
using System;
using System.Linq;
using System.Text;
using GestorDocumental;
using GestorDocumental.Entidades;
using MySqlConnector;
using Xunit;
using static Servicios.Tests.Servicio;

namespace Servicios.Tests
{
    /// <summary>Reglas y ramas de error en que se apoyan W1-W5.</summary>
    public class ReglasTests
    {
        // Cada método web responde a una contraseña errónea (SP_Verificar) con su texto "Error al validar Token".
        [Fact]
        public void ContrasenaErronea_CadaMetodoWebRespondeErrorAlValidarToken()
        {
            const string mala = "mala";
            var w1 = Llamar("m_GuardarDocumentosPorLote",
                ("pm_Referencia", "REF-1001"), ("pm_IdBiblioteca", "2088"), ("pm_codigoSistema", "PRUEBAS"),
                ("pm_CodigoTipoTramite", "LIC"), ("pm_nombreProceso", "Licencia"),
                ("pm_Usuario", Usuario), ("pm_Pass", mala), ("pm_Ambiente", "DES"));
            // W1 puts the error in its mensaje field rather than in CodigoDevolucion, and has no
            // space after the colon.
            Assert.StartsWith("Error al validar Token:Credenciales No válidas", Campo(w1, "mensaje"));

            var w2 = MetodosWebTests.LlamarW2("REF-1003", 1, "PRUEBAS", "LIC", "Licencia", "REF-1001", mala);
            Assert.StartsWith("Error al validar Token:Credenciales No válidas", Campo(w2, "CodigoDevolucion"));

            var w3 = Llamar("m_ComprimirArchivos",
                ("pm_Ambiente", "DES"), ("pm_Referencia", "REF-1001"), ("pm_IdBiblioteca", "2088"),
                ("pm_IdBibliotecaDestino", "1"), ("pm_Usuario", Usuario), ("pm_Pass", mala));
            // W3, W4 and W5 put a space after "Token:", unlike W1 and W2, so each StartsWith pins
            // that method's exact text.
            Assert.StartsWith("Error al validar Token: Credenciales No válidas", Campo(w3, "CodigoDevolucion"));

            var w4 = MetodosWebTests.LlamarW4("REF-1001", "3001", mala);
            Assert.StartsWith("Error al validar Token: Credenciales No válidas", Campo(w4, "CodigoDevolucion"));
            // On failure W4 still returns an empty Contenido element. A missing element would read
            // as null and fail this check.
            Assert.Equal("", Campo(w4, "Contenido"));

            Assert.StartsWith("Error al validar Token: Credenciales No válidas", (string)MetodosWebTests.LlamarW5(1, 1003, mala));
        }

        // W2 con una referencia que sp_NombreProceso no conoce.
        [Fact]
        public void ObtenerDocumentoporLote_ReferenciaDesconocida_RespondeReferenciaNoValida()
        {
            var r = MetodosWebTests.LlamarW2("REF-NO-EXISTE", 1, "PRUEBAS", "LIC", "Licencia", "REF-1001");
            Assert.Equal("Referencia No valida", Campo(r, "CodigoDevolucion"));
        }

        // W4 sin documento en la biblioteca pedida.
        [Fact]
        public void ObtieneDocumentoBase64_SinDocumento_RespondeNoSeEncontroDocumento()
        {
            // Library 1 is expected to hold no document of REF-1001.
            var r = MetodosWebTests.LlamarW4("REF-1001", "1");
            Assert.Equal("No se encontró documento", Campo(r, "CodigoDevolucion"));
        }

        // W1 con "20Bis": el trámite es el nombre del proceso limpio (sin la referencia).
        [Fact]
        public void GuardarDocumentosPorLote_20Bis_UsaElNombreDelProcesoLimpioComoTramite()
        {
            // A random system code isolates this call's rows, so the query below can require
            // exactly one row.
            string sistema = "PRUEBAS-" + BibliotecaNueva();
            var r = Llamar("m_GuardarDocumentosPorLote",
                ("pm_Referencia", "REF-1002"), ("pm_IdBiblioteca", "2088"), ("pm_codigoSistema", sistema),
                ("pm_CodigoTipoTramite", "20Bis"), ("pm_nombreProceso", "Régimen 20Bis: Zona Franca (Año 2024)"),
                ("pm_Usuario", Usuario), ("pm_Pass", Clave), ("pm_Ambiente", "DES"));

            Assert.Equal("true", Campo(r, "resultadoCorrecto"));
            using (var con = BaseDatos())
            {
                var cmd = new MySqlCommand("SELECT CodigoTramite, Nombre FROM lotes_archivos WHERE CodigoSistema = @s", con);
                cmd.Parameters.AddWithValue("@s", sistema);
                using (var lector = cmd.ExecuteReader())
                {
                    Assert.True(lector.Read());
                    // EliminaCaracteres drops accented letters and punctuation outright, so
                    // 'Régimen 20Bis: Zona Franca (Año 2024)' becomes 'Rgimen 20Bis Zona Franca Ao
                    // 2024'. No '/REF-1002' suffix is added for this type.
                    Assert.Equal("Rgimen 20Bis Zona Franca Ao 2024", lector.GetString(0));
                    Assert.Equal("Solicitud_Zona_Franca", lector.GetString(1));
                    Assert.False(lector.Read());
                }
            }
        }

        /// <summary>
        /// Unlike EliminaCaracteres, accents are transliterated (é to e, Ñ to N) and each other
        /// disallowed character becomes one underscore. In 'Cédula #1, año' the ' #' and ', ' pairs
        /// give '__' each. Only the last extension is removed, so '.final' and the dot in 'S.A'
        /// survive, a name with no dot loses nothing, and '/' becomes '_'.
        /// </summary>
        [Theory]
        [InlineData("Cédula #1, año.txt", "Cedula__1__ano")]
        [InlineData("informe.final.pdf", "informe.final")]
        [InlineData("Peña/Ñandú S.A.doc", "Pena_Nandu_S.A")]
        [InlineData("sin extensión", "sin_extension")]
        public void ObtenerNombre_QuitaExtensionTildesYCaracteresNoValidos(string archivo, string esperado)
        {
            Assert.Equal(esperado, Services.ObtenerNombre(archivo));
        }

        [Fact]
        public void EliminaCaracteres_DejaLetrasNumerosYSeparadoresYCortaA255()
        {
            // '&', '/', '-' and spaces survive, while ':', '(', ')', the final '.' and accented
            // letters are removed.
            Assert.Equal("Rgimen 20Bis Zona Franca Ao 2024 & A/B-C", Services.EliminaCaracteres("Régimen 20Bis: Zona Franca (Año 2024) & A/B-C."));
            // 300 x's plus '!' comes out as exactly 255 x's: the '!' is dropped and the rest is
            // cut to the 255-character limit.
            Assert.Equal(new string('x', 255), Services.EliminaCaracteres(new string('x', 300) + "!"));
        }

        // Textos de los códigos de respuesta de PanelDocIntegrar y de las ramas sin llamada.
        [Fact]
        public void IntegrarDocumentos_TraduceLosCodigosDelPortal()
        {
            var aura = new cls_FuncionesAura();
            byte[] contenido = Encoding.UTF8.GetBytes("Oficio");
            int biblioteca = BibliotecaNueva();

            // Each line below hits a separate branch. The first succeeds and links oficio.txt to
            // the random library.
            Assert.Equal("Actualizado", aura.m_IntegrarDocumentos(1003, "PROD", contenido, "oficio.txt", biblioteca));
            Assert.Equal("oficio.txt", Assert.Single(Documentos(1003, biblioteca)).nombre);
            // Process 999999 yields the portal's not-exists text.
            Assert.Equal("El proceso indicado no existe.", aura.m_IntegrarDocumentos(999999, "TEST", contenido, "oficio.txt", biblioteca));
            // Lowercase 'des' is rejected, so environment codes are case-sensitive.
            Assert.Equal("Ambiente no válido", aura.m_IntegrarDocumentos(1003, "des", contenido, "oficio.txt", biblioteca));
            // Id 0 with null content returns the id message, so the id check runs before the
            // content check.
            Assert.Equal("no hay id proceso", aura.m_IntegrarDocumentos(0, "DES", null, "oficio.txt", biblioteca));
            Assert.Equal("Sin documento", aura.m_IntegrarDocumentos(1003, "DES", null, "oficio.txt", biblioteca));
        }

        // Lectura del XML de PanelDocIntegradoArrayString: datos del documento o código de error.
        [Fact]
        public void ConsultarDocumento_LeeLaRespuestaXmlDelPortal()
        {
            var aura = new cls_FuncionesAura();

            // Document 4 under TEST returns its content as base64.
            Assert.Equal(Convert.ToBase64String(Encoding.UTF8.GetBytes("Plano de la obra")), aura.m_ConsultarDocumento(4, "TEST"));
            // An id the portal cannot find comes back as its code -1 prefixed with "Error:".
            Assert.Equal("Error:-1", aura.m_ConsultarDocumento(int.MaxValue, "DES"));
            // Id 0 is answered without any portal call.
            Assert.Equal("Falta Id documento", aura.m_ConsultarDocumento(0, "DES"));
            Assert.Equal("Error:Desconocido", aura.m_ConsultarDocumento(4, "QA"));
        }
    }
}
