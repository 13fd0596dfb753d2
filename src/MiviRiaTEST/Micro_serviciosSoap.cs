namespace GestorDocumental.MiviRiaTEST {
    using System;
    
    
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum ePrefiltroFamilia : int {
        
        No = 0,
        
        Si = 1,
    }
    
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum ePublication : int {
        
        Complete = 0,
        
        Reduced = 1,
    }
    
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum eRequiredSignedType : int {
        
        One = 0,
        
        All = 1,
    }
    
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum eTipoComplemento : int {
        
        IdentificadorLegal = 0,
    }
    
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum eTipoDato : int {
        
        NoDefinido = 0,
        
        Todos = 1,
        
        Texto = 2,
        
        Numero = 3,
        
        Fecha = 4,
        
        Si_No = 5,
        
        ListaOpciones = 6,
        
        DeFamilia = 7,
        
        Libre = 8,
        
        Hipervinculo = 9,
        
        Nota = 10,
        
        Documento = 11,
        
        NumeroDecimal = 12,
        
        ListaRegistros = 13,
        
        GrupoDeCampos = 14,
        
        DeAdaptador = 15,
        
        SelecMultiple = 16,
        
        DeDiccionario = 17,
        
        Formula = 18,
        
        FechaCorta = 19,
        
        MultilineaRico = 20,
        
        IdentificadorResolver = 21,
        
        NoSeUsa1 = 22,
        
        BusquedaCargo = 23,
        
        VentanaConfiguracion = 24,
        
        EnlacesEnFamilia = 25,
        
        FamiliaClase = 26,
        
        TareasIntegradas = 27,
        
        Regla = 28,
        
        SeleccionInterna = 29,
        
        Firma = 30,
        
        ComplementosUsuario = 31,
        
        AutoIncremento = 32,
        
        SeleccionDeRegla = 33,
        
        FamiliaRelacional = 34,
        
        SelecMultipleCargo = 35,
        
        FamilyPrefix = 36,
        
        TextoEncriptado = 37,
        
        MultilineaEncriptado = 38,
        
        EnteroEncriptado = 39,
        
        DecimalEncriptado = 40,
        
        FechaCortaEncriptado = 41,
        
        FechaHoraEncriptado = 42,
        
        AdaptadorMultiregistro = 43,
        
        Contactos_PerfilesItems = 44,
        
        NoSeUsa2 = 45,
        
        RolesCuenta = 46,
        
        Asignado = 47,
        
        AnexosSharePoint = 48,
        
        Multimedia = 49,
        
        Sistema = 50,
    }
    
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum eTipoIdentificador : int {
        
        NoDefinido = 0,
        
        NaturalezaUsuario = 1,
        
        MonedaConfigurada = 2,
    }
    
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum eTipoSeleccion : int {
        
        NoDefinido = 0,
        
        Idioma = 1,
        
        EnvioEmail = 2,
        
        Status = 3,
    }
    
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum eTipoTermino : int {
        
        NoDefinido = 0,
        
        Prefijo = 1,
        
        Sufijo = 2,
        
        TerminoSuelto = 3,
        
        Asunto = 4,
        
        Clave = 5,
        
        GrupoCampos = 6,
        
        Sistema = 7,
        
        PieGrupoCampos = 8,
        
        Regla = 9,
        
        Contacto = 10,
        
        Cuenta = 11,
        
        OpcionesSeleccion = 12,
        
        Item = 13,
        
        Ambito = 14,
        
        Proyecto = 15,
        
        Empleado = 16,
    }
    
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum eTipoTerminoPrefijo : int {
        
        Prefijo = 0,
        
        Sufijo = 1,
    }
    
    [System.SerializableAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum eTypeMask : int {
        
        Nodefinido = 0,
        
        Default = 1,
        
        Toggle = 2,
        
        Icon = 3,
        
        Bar = 4,
        
        Slider = 5,
    }
}

namespace GestorDocumental.ELVOVIO_Documento {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName="ELVOVIO_Documento.Micro_serviciosSoap")]
    public interface Micro_serviciosSoap {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_NumeroSemana", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string m_NumeroSemana();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_NumeroSemana", ReplyAction="*")]
        System.Threading.Tasks.Task<string> m_NumeroSemanaAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_Calculo_NPS", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        cls_Response_NPS m_Calculo_NPS(string pm_Ambiente, string pm_FechaInicial, string pm_FechaFinal, string pm_UsuarioToken, string pm_PassToken);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_Calculo_NPS", ReplyAction="*")]
        System.Threading.Tasks.Task<cls_Response_NPS> m_Calculo_NPSAsync(string pm_Ambiente, string pm_FechaInicial, string pm_FechaFinal, string pm_UsuarioToken, string pm_PassToken);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_EncuestaSinConstestar", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        cls_EncuestaSinContestar m_EncuestaSinConstestar(System.DateTime pm_FechaInicial, System.DateTime pm_FechaFinal, string pm_IdClaseProceso);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_EncuestaSinConstestar", ReplyAction="*")]
        System.Threading.Tasks.Task<cls_EncuestaSinContestar> m_EncuestaSinConstestarAsync(System.DateTime pm_FechaInicial, System.DateTime pm_FechaFinal, string pm_IdClaseProceso);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_EncuestaRepetida", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        cls_EncuestaRepetida m_EncuestaRepetida(System.DateTime pm_FechaInicial, System.DateTime pm_FechaFinal);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_EncuestaRepetida", ReplyAction="*")]
        System.Threading.Tasks.Task<cls_EncuestaRepetida> m_EncuestaRepetidaAsync(System.DateTime pm_FechaInicial, System.DateTime pm_FechaFinal);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_EliminarCaracter", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string m_EliminarCaracter(string pm_cadena, string pm_caracter);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_EliminarCaracter", ReplyAction="*")]
        System.Threading.Tasks.Task<string> m_EliminarCaracterAsync(string pm_cadena, string pm_caracter);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_Reemplazar_Caracter", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string m_Reemplazar_Caracter(string pm_cadena, string pm_caracter, string pm_reemplaza);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_Reemplazar_Caracter", ReplyAction="*")]
        System.Threading.Tasks.Task<string> m_Reemplazar_CaracterAsync(string pm_cadena, string pm_caracter, string pm_reemplaza);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_ObtenerFechaEnLetras", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string m_ObtenerFechaEnLetras(System.DateTime pm_fecha);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_ObtenerFechaEnLetras", ReplyAction="*")]
        System.Threading.Tasks.Task<string> m_ObtenerFechaEnLetrasAsync(System.DateTime pm_fecha);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_ObtenerFechaHoraEnLetras", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string m_ObtenerFechaHoraEnLetras(System.DateTime pm_fecha, string horaMinuto);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_ObtenerFechaHoraEnLetras", ReplyAction="*")]
        System.Threading.Tasks.Task<string> m_ObtenerFechaHoraEnLetrasAsync(System.DateTime pm_fecha, string horaMinuto);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_ObtenerCantidadEnLetras", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string m_ObtenerCantidadEnLetras(decimal pm_numero);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_ObtenerCantidadEnLetras", ReplyAction="*")]
        System.Threading.Tasks.Task<string> m_ObtenerCantidadEnLetrasAsync(decimal pm_numero);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_ObtenerNumerosDeCadena", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string m_ObtenerNumerosDeCadena(string cadena);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_ObtenerNumerosDeCadena", ReplyAction="*")]
        System.Threading.Tasks.Task<string> m_ObtenerNumerosDeCadenaAsync(string cadena);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_ObtenerToken", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string m_ObtenerToken(string pm_Ambiente, string pm_Usuario, string pm_Clave);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_ObtenerToken", ReplyAction="*")]
        System.Threading.Tasks.Task<string> m_ObtenerTokenAsync(string pm_Ambiente, string pm_Usuario, string pm_Clave);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_ValidarToken", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        bool m_ValidarToken(string pm_Ambiente, string pm_Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_ValidarToken", ReplyAction="*")]
        System.Threading.Tasks.Task<bool> m_ValidarTokenAsync(string pm_Ambiente, string pm_Token);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_IntegrarDocumentos", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        m_IntegrarDocumentosResponse m_IntegrarDocumentos(m_IntegrarDocumentosRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_IntegrarDocumentos", ReplyAction="*")]
        System.Threading.Tasks.Task<m_IntegrarDocumentosResponse> m_IntegrarDocumentosAsync(m_IntegrarDocumentosRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_IntegrarDocumentosRuta", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string m_IntegrarDocumentosRuta(string pm_Ambiente, string pm_name, int pm_IDBliblioteca, int idProceso, string rutaDelArchivo);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/m_IntegrarDocumentosRuta", ReplyAction="*")]
        System.Threading.Tasks.Task<string> m_IntegrarDocumentosRutaAsync(string pm_Ambiente, string pm_name, int pm_IDBliblioteca, int idProceso, string rutaDelArchivo);
    }
}
