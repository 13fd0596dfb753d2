namespace GestorDocumental.VUI_Documento
{
    [System.Diagnostics.DebuggerStepThrough]
    [System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContract(WrapperName = "m_IntegrarDocumentos", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class m_IntegrarDocumentosRequest
    {
        [System.ServiceModel.MessageBodyMember(Namespace = "http://tempuri.org/", Order = 0)]
        public int idProceso;

        [System.ServiceModel.MessageBodyMember(Namespace = "http://tempuri.org/", Order = 1)]
        public string pm_Ambiente;

        [System.ServiceModel.MessageBodyMember(Namespace = "http://tempuri.org/", Order = 2)]
        [System.Xml.Serialization.XmlElement(DataType = "base64Binary")]
        public byte[] pm_Contenido;

        [System.ServiceModel.MessageBodyMember(Namespace = "http://tempuri.org/", Order = 3)]
        public string pm_name;

        [System.ServiceModel.MessageBodyMember(Namespace = "http://tempuri.org/", Order = 4)]
        public int pm_IDBliblioteca;

        public m_IntegrarDocumentosRequest()
        {
        }

        public m_IntegrarDocumentosRequest(int idProceso, string pm_Ambiente, byte[] pm_Contenido, string pm_name, int pm_IDBliblioteca)
        {
            this.idProceso = idProceso;
            this.pm_Ambiente = pm_Ambiente;
            this.pm_Contenido = pm_Contenido;
            this.pm_name = pm_name;
            this.pm_IDBliblioteca = pm_IDBliblioteca;
        }
    }
}
