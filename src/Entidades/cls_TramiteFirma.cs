/*
 * Holds one row from m_ListarTramitesUrlfirma: email, reference, name and urlFirma.
 */
namespace GestorDocumental.Entidades
{
    public class cls_TramiteFirma
    {
        public string correoElectronico { get; set; }
        public string referencia { get; set; }
        public string nombreUsuario { get; set; }
        public string url { get; set; }
    }
}
