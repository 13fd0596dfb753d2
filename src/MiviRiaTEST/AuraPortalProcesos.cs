namespace GestorDocumental.MiviRiaTEST
{
    /// <summary>
    /// Cliente SOAP del servicio de procesos del portal (entorno TEST): las mismas operaciones que el
    /// de DES; cls_FuncionesAura le pone la Url y el CookieContainer del entorno.
    /// </summary>
    public class AuraPortalProcesos : MiviRiaDES.AuraPortalProcesos
    {
    }
}
