namespace TokenServices
{
    /// <summary>
    /// Token del servicio. Services la declara como campo y no la usa: la validación de usuario y
    /// contraseña la hace Services.ValidaToken con el procedimiento SP_Verificar.
    /// </summary>
    public class cls_Token
    {
    }
}
