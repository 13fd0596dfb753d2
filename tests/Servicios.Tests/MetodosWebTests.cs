/*
 * Calls each web method over SOAP through Servicio.Llamar, then checks the rows the method wrote:
 * lotes_archivos for batches sent to the API, documentos for files linked to a process. Tests that
 * write take a random library or name suffix from BibliotecaNueva, so rows from earlier runs do
 * not break Assert.Single or list comparisons. The fixed data for REF-1001 in 2088 and 3001 is
 * only read. LlamarW2, LlamarW4 and LlamarW5 take an optional password so ReglasTests can reuse
 * them with a wrong one.
 */
using System;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Text;
using MySqlConnector;
using Xunit;
using static Servicios.Tests.Servicio;

namespace Servicios.Tests
{
    /// <summary>W1-W5: cada método web llamado por SOAP en xsp4, con los datos de sql/gestordocumental.sql.</summary>
    public class MetodosWebTests
    {
        // W1: los documentos de REF-1001 en la biblioteca 2088, leídos del portal, llegan al API como un lote
        // con los nombres limpios y el trámite "nombre/referencia".
        [Fact]
        public void W1_GuardarDocumentosPorLote_EnviaLosDocumentosDelProcesoComoUnLote()
        {
            // The random suffix makes the tramite key nombreProceso/REF-1001 unique to this run,
            // so Lote reads only the files this call saved.
            string nombreProceso = "Licencia-" + BibliotecaNueva();
            var r = Llamar("m_GuardarDocumentosPorLote",
                ("pm_Referencia", "REF-1001"), ("pm_IdBiblioteca", "2088"), ("pm_codigoSistema", "PRUEBAS"),
                ("pm_CodigoTipoTramite", "LIC"), ("pm_nombreProceso", nombreProceso),
                ("pm_Usuario", Usuario), ("pm_Pass", Clave), ("pm_Ambiente", "DES"));

            // W1 reports success as the lowercase text "true", compared as a string.
            Assert.Equal("true", Campo(r, "resultadoCorrecto"));
            var originales = Documentos(1001, 2088);
            var lote = Lote("PRUEBAS", "LIC", nombreProceso + "/REF-1001");
            // Names are stored without extension and with accents transliterated and invalid
            // characters turned into underscores, as ObtenerNombre does. Lists are compared by
            // position, so the batch order (IdArchivo) must follow the source order (IdDocumento).
            Assert.Equal(new[] { "Contrato_de_arrendamiento", "Cedula__1__ano" }, lote.Select(a => a.nombre));
            Assert.Equal(new[] { "pdf", "txt" }, lote.Select(a => a.extension));
            Assert.Equal(originales.Select(o => o.contenido), lote.Select(a => a.contenido));
        }

        // W2: el lote guardado para los códigos vuelve del API y cada archivo se vincula al proceso de
        // REF-1003 por Micro_servicios.
        [Fact]
        public void W2_ObtenerDocumentoporLote_VinculaAlProcesoLosArchivosDelLote()
        {
            int biblioteca = BibliotecaNueva();
            string nombreProceso = "Expediente-" + biblioteca;
            using (var con = BaseDatos())
            {
                // Seeds the batch directly under the tramite key nombreProceso/REF-ORIGEN, the
                // same shape W1 writes, so W2 is tested without depending on W1.
                foreach (var (nombre, extension, contenido) in new[] { ("acta", "txt", "Acta de inicio"), ("anexo", "pdf", "Anexo firmado") })
                {
                    var cmd = new MySqlCommand("INSERT INTO lotes_archivos (CodigoSistema, CodigoTipoTramite, CodigoTramite, Nombre, Extension, Contenido) VALUES ('PRUEBAS', 'EXP', @c, @n, @e, @a)", con);
                    cmd.Parameters.AddWithValue("@c", nombreProceso + "/REF-ORIGEN");
                    cmd.Parameters.AddWithValue("@n", nombre);
                    cmd.Parameters.AddWithValue("@e", extension);
                    cmd.Parameters.AddWithValue("@a", Encoding.UTF8.GetBytes(contenido));
                    cmd.ExecuteNonQuery();
                }
            }

            // REF-ORIGEN completes the batch key. REF-1003 is the destination whose process 1003
            // should receive the files under the new library.
            var r = LlamarW2("REF-1003", biblioteca, "PRUEBAS", "EXP", nombreProceso, "REF-ORIGEN");

            // W2 reports success as capitalised "True", unlike W1's lowercase "true".
            Assert.Equal("True", Campo(r, "Resultado"));
            Assert.Equal("Actualizado", Campo(r, "CodigoDevolucion"));
            var vinculados = Documentos(1003, biblioteca);
            // Linked files are named name + '.' + extension from the batch columns, in seeding
            // order.
            Assert.Equal(new[] { "acta.txt", "anexo.pdf" }, vinculados.Select(d => d.nombre));
            Assert.Equal(new[] { "Acta de inicio", "Anexo firmado" }, vinculados.Select(d => Encoding.UTF8.GetString(d.contenido)));
        }

        // W3: zip de los documentos de REF-1001 en 2088, vinculado al proceso en la biblioteca destino.
        [Fact]
        public void W3_ComprimirArchivos_VinculaUnZipConLosDocumentosDelProceso()
        {
            int destino = BibliotecaNueva();
            var r = Llamar("m_ComprimirArchivos",
                ("pm_Ambiente", "DES"), ("pm_Referencia", "REF-1001"), ("pm_IdBiblioteca", "2088"),
                ("pm_IdBibliotecaDestino", destino.ToString()), ("pm_Usuario", Usuario), ("pm_Pass", Clave));

            // Here the fields are reversed compared with W2: CodigoDevolucion holds "Consulta
            // realizada" and Resultado holds "Actualizado".
            Assert.Equal("Consulta realizada", Campo(r, "CodigoDevolucion"));
            Assert.Equal("Actualizado", Campo(r, "Resultado"));
            var zip = Assert.Single(Documentos(1001, destino));
            Assert.Equal("REF-1001.zip", zip.nombre);
            var originales = Documentos(1001, 2088);
            using (var archivo = new ZipArchive(new MemoryStream(zip.contenido)))
            {
                // Entry names must equal the original document names in order. That fixes the
                // count, so the pairwise Zip below cannot hide a missing entry by stopping at the
                // shorter sequence.
                Assert.Equal(originales.Select(o => o.nombre), archivo.Entries.Select(e => e.FullName));
                foreach (var (entrada, original) in archivo.Entries.Zip(originales, (e, o) => (e, o)))
                {
                    var leido = new MemoryStream();
                    using (var s = entrada.Open()) s.CopyTo(leido);
                    Assert.Equal(original.contenido, leido.ToArray());
                }
            }
        }

        // W4: nombre, extensión y contenido en base64 del documento de REF-1001 en la biblioteca 3001.
        [Fact]
        public void W4_ObtieneDocumentoBase64_DevuelveElDocumentoDelProceso()
        {
            // Reads the fixed document of REF-1001 in library 3001. Contenido is base64 of the
            // file bytes, decoded as UTF-8 for the comparison.
            var r = LlamarW4("REF-1001", "3001");

            Assert.Equal("Consulta Realizada", Campo(r, "CodigoDevolucion"));
            Assert.Equal("Plano.txt", Campo(r, "Nombre"));
            Assert.Equal("txt", Campo(r, "Extension"));
            Assert.Equal("Plano de la obra", Encoding.UTF8.GetString(Convert.FromBase64String(Campo(r, "Contenido"))));
        }

        // W5: el último documento de REF-1001 en la biblioteca 2088 (DES) se copia al proceso 1003.
        [Fact]
        public void W5_Consulta_CopiaElDocumentoDeLaBiblioteca2088AlProceso()
        {
            int biblioteca = BibliotecaNueva();
            string r = (string)LlamarW5(biblioteca, 1003);

            Assert.Equal("Actualizado", r);
            // Documentos sorts by IdDocumento ascending, so Last() is the most recently added
            // document in 2088, the one W5 is expected to copy.
            var original = Documentos(1001, 2088).Last();
            var copia = Assert.Single(Documentos(1003, biblioteca));
            Assert.Equal(original.nombre, copia.nombre);
            Assert.Equal(original.contenido, copia.contenido);
        }

        // W1 y W2 seguidos: los mismos archivos van del portal al API y vuelven al proceso de destino.
        [Fact]
        public void W1W2_ElLoteGuardadoVuelveAlProcesoConLosMismosArchivos()
        {
            int biblioteca = BibliotecaNueva();
            string nombreProceso = "Traslado-" + biblioteca;
            var guardado = Llamar("m_GuardarDocumentosPorLote",
                ("pm_Referencia", "REF-1001"), ("pm_IdBiblioteca", "2088"), ("pm_codigoSistema", "PRUEBAS"),
                ("pm_CodigoTipoTramite", "TRA"), ("pm_nombreProceso", nombreProceso),
                ("pm_Usuario", Usuario), ("pm_Pass", Clave), ("pm_Ambiente", "DES"));
            Assert.Equal("true", Campo(guardado, "resultadoCorrecto"));

            // The origin reference is REF-1001, matching the key W1 just saved
            // (nombreProceso/REF-1001), so the lote written above is the one fetched back.
            var r = LlamarW2("REF-1003", biblioteca, "PRUEBAS", "TRA", nombreProceso, "REF-1001");

            Assert.Equal("Actualizado", Campo(r, "CodigoDevolucion"));
            var originales = Documentos(1001, 2088);
            var vinculados = Documentos(1003, biblioteca);
            // Extensions come back from the lote's Extension column, and contents must be
            // byte-identical to the 2088 originals.
            Assert.Equal(new[] { "Contrato_de_arrendamiento.pdf", "Cedula__1__ano.txt" }, vinculados.Select(d => d.nombre));
            Assert.Equal(originales.Select(o => o.contenido), vinculados.Select(d => d.contenido));
        }

        /// <summary>
        /// Reads a batch by its three-part key in insertion order. No match gives an empty list,
        /// which the sequence asserts report as a mismatch.
        /// </summary>
        static System.Collections.Generic.List<(string nombre, string extension, byte[] contenido)> Lote(string sistema, string tipo, string tramite)
        {
            var lista = new System.Collections.Generic.List<(string, string, byte[])>();
            using (var con = BaseDatos())
            {
                var cmd = new MySqlCommand("SELECT Nombre, Extension, Contenido FROM lotes_archivos WHERE CodigoSistema = @s AND CodigoTipoTramite = @t AND CodigoTramite = @c ORDER BY IdArchivo", con);
                cmd.Parameters.AddWithValue("@s", sistema);
                cmd.Parameters.AddWithValue("@t", tipo);
                cmd.Parameters.AddWithValue("@c", tramite);
                using (var r = cmd.ExecuteReader())
                    while (r.Read()) lista.Add((r.GetString(0), r.GetString(1), (byte[])r["Contenido"]));
            }
            return lista;
        }

        /// <summary>
        /// Internal so ReglasTests can call it with a wrong password. The default is the valid one.
        /// </summary>
        internal static System.Xml.Linq.XElement LlamarW2(string referencia, int biblioteca, string sistema, string tipo, string nombreProceso, string referenciaOrigen, string clave = Clave)
        {
            return Llamar("m_ObtenerDocumentoporLote",
                ("pm_Ambiente", "DES"), ("pm_Referencia", referencia), ("pm_IdBiblioteca", biblioteca.ToString()),
                ("pm_codigoSistema", sistema), ("pm_CodigoTipoTramite", tipo), ("pm_nombreProceso", nombreProceso),
                ("pm_ReferenciaOrigen", referenciaOrigen), ("pm_Usuario", Usuario), ("pm_Pass", clave));
        }

        internal static System.Xml.Linq.XElement LlamarW4(string referencia, string biblioteca, string clave = Clave)
        {
            return Llamar("m_ObtieneDocumentoBase64",
                ("pm_Ambiente", "DES"), ("pm_Referencia", referencia), ("pm_IdBiblioteca", biblioteca),
                ("pm_Usuario", Usuario), ("pm_Pass", clave));
        }

        /// <summary>
        /// The reference is fixed to REF-1001, and the int arguments are turned into text by
        /// Convert.ToString in Llamar. m_Consulta returns a plain string, which callers read by
        /// casting this element to string.
        /// </summary>
        internal static System.Xml.Linq.XElement LlamarW5(int biblioteca, int idProceso, string clave = Clave)
        {
            return Llamar("m_Consulta",
                ("pm_Ambiente", "DES"), ("pm_Referencia", "REF-1001"), ("pm_IdBiblioteca", biblioteca),
                ("pm_Idproceso", idProceso), ("pm_Usuario", Usuario), ("pm_Pass", clave));
        }
    }
}
