#pragma warning disable 1591

namespace GestorDocumental.MiviRiaTEST {
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum eTipoDato {
        
        NoDefinido,
        
        Todos,
        
        Texto,
        
        Numero,
        
        Fecha,
        
        Si_No,
        
        ListaOpciones,
        
        DeFamilia,
        
        Libre,
        
        Hipervinculo,
        
        Nota,
        
        Documento,
        
        NumeroDecimal,
        
        ListaRegistros,
        
        GrupoDeCampos,
        
        DeAdaptador,
        
        SelecMultiple,
        
        DeDiccionario,
        
        Formula,
        
        FechaCorta,
        
        MultilineaRico,
        
        IdentificadorResolver,
        
        NoSeUsa1,
        
        BusquedaCargo,
        
        VentanaConfiguracion,
        
        EnlacesEnFamilia,
        
        FamiliaClase,
        
        TareasIntegradas,
        
        Regla,
        
        SeleccionInterna,
        
        Firma,
        
        ComplementosUsuario,
        
        AutoIncremento,
        
        SeleccionDeRegla,
        
        FamiliaRelacional,
        
        SelecMultipleCargo,
        
        FamilyPrefix,
        
        TextoEncriptado,
        
        MultilineaEncriptado,
        
        EnteroEncriptado,
        
        DecimalEncriptado,
        
        FechaCortaEncriptado,
        
        FechaHoraEncriptado,
        
        AdaptadorMultiregistro,
        
        Contactos_PerfilesItems,
        
        NoSeUsa2,
        
        RolesCuenta,
        
        Asignado,
        
        AnexosSharePoint,
        
        Multimedia,
        
        Sistema,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum eTipoIdentificador {
        
        NoDefinido,
        
        NaturalezaUsuario,
        
        MonedaConfigurada,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum eTipoTermino {
        
        NoDefinido,
        
        Prefijo,
        
        Sufijo,
        
        TerminoSuelto,
        
        Asunto,
        
        Clave,
        
        GrupoCampos,
        
        Sistema,
        
        PieGrupoCampos,
        
        Regla,
        
        Contacto,
        
        Cuenta,
        
        OpcionesSeleccion,
        
        Item,
        
        Ambito,
        
        Proyecto,
        
        Empleado,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum eTipoComplemento {
        
        IdentificadorLegal,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum eTipoSeleccion {
        
        NoDefinido,
        
        Idioma,
        
        EnvioEmail,
        
        Status,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum eTipoTerminoPrefijo {
        
        Prefijo,
        
        Sufijo,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum ePrefiltroFamilia {
        
        No,
        
        Si,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum eTypeMask {
        
        Nodefinido,
        
        Default,
        
        Toggle,
        
        Icon,
        
        Bar,
        
        Slider,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum eRequiredSignedType {
        
        One,
        
        All,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public enum ePublication {
        
        Complete,
        
        Reduced,
    }
}

#pragma warning restore 1591
