namespace GestorDocumental.VUI_Documento
{
    /// <summary>
    /// Respuesta de m_IntegrarDocumentos: el texto con el resultado de la integración.
    /// </summary>
    [System.ServiceModel.MessageContract(WrapperName = "m_IntegrarDocumentosResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class m_IntegrarDocumentosResponse
    {
        [System.ServiceModel.MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public string m_IntegrarDocumentosResult;

        public m_IntegrarDocumentosResponse()
        {
        }

        public m_IntegrarDocumentosResponse(string m_IntegrarDocumentosResult)
        {
            this.m_IntegrarDocumentosResult = m_IntegrarDocumentosResult;
        }
    }

    /// <summary>Resultado de m_Calculo_NPS; nadie lee sus miembros.</summary>
    [System.Xml.Serialization.XmlType(Namespace = "http://tempuri.org/")]
    public class cls_Response_NPS
    {
    }

    /// <summary>Resultado de m_EncuestaSinConstestar; nadie lee sus miembros.</summary>
    [System.Xml.Serialization.XmlType(Namespace = "http://tempuri.org/")]
    public class cls_EncuestaSinContestar
    {
    }

    /// <summary>Resultado de m_EncuestaRepetida; nadie lee sus miembros.</summary>
    [System.Xml.Serialization.XmlType(Namespace = "http://tempuri.org/")]
    public class cls_EncuestaRepetida
    {
    }
}
