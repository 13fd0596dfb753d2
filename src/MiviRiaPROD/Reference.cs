namespace GestorDocumental.MiviRiaPROD {
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public partial class ValorCampo {
        
        private int idCampoField;
        
        private string nombreCampoInternoField;
        
        private object valorField;
        
        public int IdCampo {
            get {
                return this.idCampoField;
            }
            set {
                this.idCampoField = value;
            }
        }
        
        public string NombreCampoInterno {
            get {
                return this.nombreCampoInternoField;
            }
            set {
                this.nombreCampoInternoField = value;
            }
        }
        
        public object Valor {
            get {
                return this.valorField;
            }
            set {
                this.valorField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public partial class ElementoFamilia {
        
        private string prioridadField;
        
        private string rangoField;
        
        private string naturalezaField;
        
        private string estadoField;
        
        private string remitenteField;
        
        private string creadorField;
        
        private string claseField;
        
        private string ultimaaccionField;
        
        private int idField;
        
        private string nombreField;
        
        private string temaField;
        
        private string tema2Field;
        
        private string codigoField;
        
        private Familia familiaField;
        
        private string claseElementoField;
        
        private string claseProcesoField;
        
        private string prioridadField1;
        
        private string rangoField1;
        
        private string naturalezaField1;
        
        private string estadoField1;
        
        private string remitenteField1;
        
        private string creadorField1;
        
        private string claseField1;
        
        private string ultimaAccionField;
        
        private System.DateTime fechaLLegadaField;
        
        private string accessURLField;
        
        private string taskTypeField;
        
        private string classProcessNameField;
        
        private int idClaseProcesoField;
        
        public string prioridad {
            get {
                return this.prioridadField;
            }
            set {
                this.prioridadField = value;
            }
        }
        
        public string rango {
            get {
                return this.rangoField;
            }
            set {
                this.rangoField = value;
            }
        }
        
        public string naturaleza {
            get {
                return this.naturalezaField;
            }
            set {
                this.naturalezaField = value;
            }
        }
        
        public string estado {
            get {
                return this.estadoField;
            }
            set {
                this.estadoField = value;
            }
        }
        
        public string remitente {
            get {
                return this.remitenteField;
            }
            set {
                this.remitenteField = value;
            }
        }
        
        public string creador {
            get {
                return this.creadorField;
            }
            set {
                this.creadorField = value;
            }
        }
        
        public string clase {
            get {
                return this.claseField;
            }
            set {
                this.claseField = value;
            }
        }
        
        public string ultimaaccion {
            get {
                return this.ultimaaccionField;
            }
            set {
                this.ultimaaccionField = value;
            }
        }
        
        public int Id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
            }
        }
        
        public string Nombre {
            get {
                return this.nombreField;
            }
            set {
                this.nombreField = value;
            }
        }
        
        public string Tema {
            get {
                return this.temaField;
            }
            set {
                this.temaField = value;
            }
        }
        
        public string Tema2 {
            get {
                return this.tema2Field;
            }
            set {
                this.tema2Field = value;
            }
        }
        
        public string Codigo {
            get {
                return this.codigoField;
            }
            set {
                this.codigoField = value;
            }
        }
        
        public Familia Familia {
            get {
                return this.familiaField;
            }
            set {
                this.familiaField = value;
            }
        }
        
        public string ClaseElemento {
            get {
                return this.claseElementoField;
            }
            set {
                this.claseElementoField = value;
            }
        }
        
        public string ClaseProceso {
            get {
                return this.claseProcesoField;
            }
            set {
                this.claseProcesoField = value;
            }
        }
        
        public string Prioridad {
            get {
                return this.prioridadField1;
            }
            set {
                this.prioridadField1 = value;
            }
        }
        
        public string Rango {
            get {
                return this.rangoField1;
            }
            set {
                this.rangoField1 = value;
            }
        }
        
        public string Naturaleza {
            get {
                return this.naturalezaField1;
            }
            set {
                this.naturalezaField1 = value;
            }
        }
        
        public string Estado {
            get {
                return this.estadoField1;
            }
            set {
                this.estadoField1 = value;
            }
        }
        
        public string Remitente {
            get {
                return this.remitenteField1;
            }
            set {
                this.remitenteField1 = value;
            }
        }
        
        public string Creador {
            get {
                return this.creadorField1;
            }
            set {
                this.creadorField1 = value;
            }
        }
        
        public string Clase {
            get {
                return this.claseField1;
            }
            set {
                this.claseField1 = value;
            }
        }
        
        public string UltimaAccion {
            get {
                return this.ultimaAccionField;
            }
            set {
                this.ultimaAccionField = value;
            }
        }
        
        public System.DateTime FechaLLegada {
            get {
                return this.fechaLLegadaField;
            }
            set {
                this.fechaLLegadaField = value;
            }
        }
        
        public string AccessURL {
            get {
                return this.accessURLField;
            }
            set {
                this.accessURLField = value;
            }
        }
        
        public string TaskType {
            get {
                return this.taskTypeField;
            }
            set {
                this.taskTypeField = value;
            }
        }
        
        public string ClassProcessName {
            get {
                return this.classProcessNameField;
            }
            set {
                this.classProcessNameField = value;
            }
        }
        
        public int IdClaseProceso {
            get {
                return this.idClaseProcesoField;
            }
            set {
                this.idClaseProcesoField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTabla))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaFamiliaClase))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaBooleano))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaCalculado))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaFecha))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaGrupoDeCampos))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaListaOpciones))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaListaOpcionesMultiple))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaListaRegistros))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaMultilinea))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaNumero))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaNumeroDecimal))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaSeleccionDocumentos))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaSeleccionFamilia))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaAdaptadorPrefijo))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaAdaptadorMultiregistro))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaFechaCorta))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaMultilineaRico))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaTexto))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaSeleccionRoles))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaSeleccionAsignado))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaIdentificadorResolver))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaDeDiccionario))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaBusquedaCargo))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaFirma))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaSeleccionInterna))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaTareasIntegradas))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaAutoIncremento))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaComplementoUsuario))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaMultimedia))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaFamilyPrefix))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Diccionario_TerminoOpciones))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(DiccionarioGrupoCampos_PieCol))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Diccionario_TerminoAgrupado))]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public abstract partial class BaseEntidad {
        
        private int idField;
        
        private int idCreadorField;
        
        private int idModificadorField;
        
        private string creadorField;
        
        private string modificadorField;
        
        private System.DateTime fechaCreacionField;
        
        private System.DateTime fechaModificacionField;
        
        private TipoUsuarioAP tipoCreadorField;
        
        private TipoUsuarioAP tipoModificadorField;
        
        public int Id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
            }
        }
        
        public int IdCreador {
            get {
                return this.idCreadorField;
            }
            set {
                this.idCreadorField = value;
            }
        }
        
        public int IdModificador {
            get {
                return this.idModificadorField;
            }
            set {
                this.idModificadorField = value;
            }
        }
        
        public string Creador {
            get {
                return this.creadorField;
            }
            set {
                this.creadorField = value;
            }
        }
        
        public string Modificador {
            get {
                return this.modificadorField;
            }
            set {
                this.modificadorField = value;
            }
        }
        
        public System.DateTime FechaCreacion {
            get {
                return this.fechaCreacionField;
            }
            set {
                this.fechaCreacionField = value;
            }
        }
        
        public System.DateTime FechaModificacion {
            get {
                return this.fechaModificacionField;
            }
            set {
                this.fechaModificacionField = value;
            }
        }
        
        public TipoUsuarioAP TipoCreador {
            get {
                return this.tipoCreadorField;
            }
            set {
                this.tipoCreadorField = value;
            }
        }
        
        public TipoUsuarioAP TipoModificador {
            get {
                return this.tipoModificadorField;
            }
            set {
                this.tipoModificadorField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaFamiliaClase))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaBooleano))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaCalculado))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaFecha))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaGrupoDeCampos))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaListaOpciones))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaListaOpcionesMultiple))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaListaRegistros))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaMultilinea))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaNumero))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaNumeroDecimal))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaSeleccionDocumentos))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaSeleccionFamilia))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaAdaptadorPrefijo))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaAdaptadorMultiregistro))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaFechaCorta))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaMultilineaRico))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaTexto))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaSeleccionRoles))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaSeleccionAsignado))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaIdentificadorResolver))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaDeDiccionario))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaBusquedaCargo))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaFirma))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaSeleccionInterna))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaTareasIntegradas))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaAutoIncremento))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaComplementoUsuario))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaMultimedia))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CampoTablaFamilyPrefix))]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public abstract partial class CampoTabla : BaseEntidad {
        
        private TipoCampoTabla tipoCampoField;
        
        private string fieldTypeNameField;
        
        private string nombreField;
        
        private string nombreInternoField;
        
        private string nombreInternoCompletoField;
        
        private string descripcionField;
        
        private string valorPorDefectoField;
        
        private string nombreTablaField;
        
        private bool obligatorioField;
        
        private OrigenCampoTabla origenDelCampoField;
        
        private TipoTermino tipoDeTerminoField;
        
        private int idTerminoField;
        
        private string termTypeNameField;
        
        private TipoDatoEnTabla tipoDeDatoEnTablaField;
        
        private int ordenTabFormularioField;
        
        private int idCampoGrupoAscField;
        
        private string nombrePrefijoAscField;
        
        private bool esIdentificadorField;
        
        private int idPrefijoAscField;
        
        private eTipoTerminoPrefijo tipoTerminoPrefijoField;
        
        private int idSufijoPrefijoField;
        
        private int idSufijoPrefijoSuperiorField;
        
        private int idCampoContactoAscField;
        
        private eTipoTermino tipoTerminoCampoContactoAscField;
        
        private eTipoDato tipoDatoPrefijoField;
        
        private eTipoDato tipoDatoPrefijoInmediatoField;
        
        private string nombreCampoInternoField;
        
        private int idAnexoField;
        
        private string nombreGrupoCampoAscField;
        
        private TipoCampoEspecial campoEspecialDiccField;
        
        private string nombreTraducidoField;
        
        private TipoTermino tipoTerminoPieColField;
        
        private int idTerminoPieColField;
        
        private eFamilia familiaPrefijoField;
        
        private int idFamiliaDefiniblePrefijoField;
        
        private bool sufijoNoActualizableField;
        
        private string nombreSufijoPrefijoField;
        
        private string nombrePrefijoSufijoPrefijoField;
        
        private int idContenedorAscField;
        
        private int idTerminoDerivadoField;
        
        private bool esTemaEnElFormularioField;
        
        private eFormatoOrdenacion formatoOrdenacionField;
        
        private string nombreInternoColumnaOrigenPieField;
        
        private int idTablaOverflowField;
        
        private int idReglaAscField;
        
        private eCalculationType tipoResultadoReglaField;
        
        private int ownerTreePathLevelTableFieldIdField;
        
        private int ordenDatosPanelField;
        
        private TipoDatoEnTabla secondaryColumnTypeField;
        
        private string secondaryInternalNameField;
        
        private bool auditFieldField;
        
        private bool forInsertField;
        
        private bool forUpdateField;
        
        private bool forDeleteField;
        
        private int deployedField;
        
        private string auditFieldDescriptionField;
        
        public TipoCampoTabla TipoCampo {
            get {
                return this.tipoCampoField;
            }
            set {
                this.tipoCampoField = value;
            }
        }
        
        public string FieldTypeName {
            get {
                return this.fieldTypeNameField;
            }
            set {
                this.fieldTypeNameField = value;
            }
        }
        
        public string Nombre {
            get {
                return this.nombreField;
            }
            set {
                this.nombreField = value;
            }
        }
        
        public string NombreInterno {
            get {
                return this.nombreInternoField;
            }
            set {
                this.nombreInternoField = value;
            }
        }
        
        public string NombreInternoCompleto {
            get {
                return this.nombreInternoCompletoField;
            }
            set {
                this.nombreInternoCompletoField = value;
            }
        }
        
        public string Descripcion {
            get {
                return this.descripcionField;
            }
            set {
                this.descripcionField = value;
            }
        }
        
        public string ValorPorDefecto {
            get {
                return this.valorPorDefectoField;
            }
            set {
                this.valorPorDefectoField = value;
            }
        }
        
        public string NombreTabla {
            get {
                return this.nombreTablaField;
            }
            set {
                this.nombreTablaField = value;
            }
        }
        
        public bool Obligatorio {
            get {
                return this.obligatorioField;
            }
            set {
                this.obligatorioField = value;
            }
        }
        
        public OrigenCampoTabla OrigenDelCampo {
            get {
                return this.origenDelCampoField;
            }
            set {
                this.origenDelCampoField = value;
            }
        }
        
        public TipoTermino TipoDeTermino {
            get {
                return this.tipoDeTerminoField;
            }
            set {
                this.tipoDeTerminoField = value;
            }
        }
        
        public int IdTermino {
            get {
                return this.idTerminoField;
            }
            set {
                this.idTerminoField = value;
            }
        }
        
        public string TermTypeName {
            get {
                return this.termTypeNameField;
            }
            set {
                this.termTypeNameField = value;
            }
        }
        
        public TipoDatoEnTabla TipoDeDatoEnTabla {
            get {
                return this.tipoDeDatoEnTablaField;
            }
            set {
                this.tipoDeDatoEnTablaField = value;
            }
        }
        
        public int OrdenTabFormulario {
            get {
                return this.ordenTabFormularioField;
            }
            set {
                this.ordenTabFormularioField = value;
            }
        }
        
        public int IdCampoGrupoAsc {
            get {
                return this.idCampoGrupoAscField;
            }
            set {
                this.idCampoGrupoAscField = value;
            }
        }
        
        public string NombrePrefijoAsc {
            get {
                return this.nombrePrefijoAscField;
            }
            set {
                this.nombrePrefijoAscField = value;
            }
        }
        
        public bool EsIdentificador {
            get {
                return this.esIdentificadorField;
            }
            set {
                this.esIdentificadorField = value;
            }
        }
        
        public int IdPrefijoAsc {
            get {
                return this.idPrefijoAscField;
            }
            set {
                this.idPrefijoAscField = value;
            }
        }
        
        public eTipoTerminoPrefijo TipoTerminoPrefijo {
            get {
                return this.tipoTerminoPrefijoField;
            }
            set {
                this.tipoTerminoPrefijoField = value;
            }
        }
        
        public int IdSufijoPrefijo {
            get {
                return this.idSufijoPrefijoField;
            }
            set {
                this.idSufijoPrefijoField = value;
            }
        }
        
        public int IdSufijoPrefijoSuperior {
            get {
                return this.idSufijoPrefijoSuperiorField;
            }
            set {
                this.idSufijoPrefijoSuperiorField = value;
            }
        }
        
        public int IdCampoContactoAsc {
            get {
                return this.idCampoContactoAscField;
            }
            set {
                this.idCampoContactoAscField = value;
            }
        }
        
        public eTipoTermino TipoTerminoCampoContactoAsc {
            get {
                return this.tipoTerminoCampoContactoAscField;
            }
            set {
                this.tipoTerminoCampoContactoAscField = value;
            }
        }
        
        public eTipoDato TipoDatoPrefijo {
            get {
                return this.tipoDatoPrefijoField;
            }
            set {
                this.tipoDatoPrefijoField = value;
            }
        }
        
        public eTipoDato TipoDatoPrefijoInmediato {
            get {
                return this.tipoDatoPrefijoInmediatoField;
            }
            set {
                this.tipoDatoPrefijoInmediatoField = value;
            }
        }
        
        public string NombreCampoInterno {
            get {
                return this.nombreCampoInternoField;
            }
            set {
                this.nombreCampoInternoField = value;
            }
        }
        
        public int IdAnexo {
            get {
                return this.idAnexoField;
            }
            set {
                this.idAnexoField = value;
            }
        }
        
        public string NombreGrupoCampoAsc {
            get {
                return this.nombreGrupoCampoAscField;
            }
            set {
                this.nombreGrupoCampoAscField = value;
            }
        }
        
        public TipoCampoEspecial CampoEspecialDicc {
            get {
                return this.campoEspecialDiccField;
            }
            set {
                this.campoEspecialDiccField = value;
            }
        }
        
        public string NombreTraducido {
            get {
                return this.nombreTraducidoField;
            }
            set {
                this.nombreTraducidoField = value;
            }
        }
        
        public TipoTermino TipoTerminoPieCol {
            get {
                return this.tipoTerminoPieColField;
            }
            set {
                this.tipoTerminoPieColField = value;
            }
        }
        
        public int IdTerminoPieCol {
            get {
                return this.idTerminoPieColField;
            }
            set {
                this.idTerminoPieColField = value;
            }
        }
        
        public eFamilia FamiliaPrefijo {
            get {
                return this.familiaPrefijoField;
            }
            set {
                this.familiaPrefijoField = value;
            }
        }
        
        public int IdFamiliaDefiniblePrefijo {
            get {
                return this.idFamiliaDefiniblePrefijoField;
            }
            set {
                this.idFamiliaDefiniblePrefijoField = value;
            }
        }
        
        public bool SufijoNoActualizable {
            get {
                return this.sufijoNoActualizableField;
            }
            set {
                this.sufijoNoActualizableField = value;
            }
        }
        
        public string NombreSufijoPrefijo {
            get {
                return this.nombreSufijoPrefijoField;
            }
            set {
                this.nombreSufijoPrefijoField = value;
            }
        }
        
        public string NombrePrefijoSufijoPrefijo {
            get {
                return this.nombrePrefijoSufijoPrefijoField;
            }
            set {
                this.nombrePrefijoSufijoPrefijoField = value;
            }
        }
        
        public int IdContenedorAsc {
            get {
                return this.idContenedorAscField;
            }
            set {
                this.idContenedorAscField = value;
            }
        }
        
        public int IdTerminoDerivado {
            get {
                return this.idTerminoDerivadoField;
            }
            set {
                this.idTerminoDerivadoField = value;
            }
        }
        
        public bool EsTemaEnElFormulario {
            get {
                return this.esTemaEnElFormularioField;
            }
            set {
                this.esTemaEnElFormularioField = value;
            }
        }
        
        public eFormatoOrdenacion FormatoOrdenacion {
            get {
                return this.formatoOrdenacionField;
            }
            set {
                this.formatoOrdenacionField = value;
            }
        }
        
        public string NombreInternoColumnaOrigenPie {
            get {
                return this.nombreInternoColumnaOrigenPieField;
            }
            set {
                this.nombreInternoColumnaOrigenPieField = value;
            }
        }
        
        public int IdTablaOverflow {
            get {
                return this.idTablaOverflowField;
            }
            set {
                this.idTablaOverflowField = value;
            }
        }
        
        public int IdReglaAsc {
            get {
                return this.idReglaAscField;
            }
            set {
                this.idReglaAscField = value;
            }
        }
        
        public eCalculationType TipoResultadoRegla {
            get {
                return this.tipoResultadoReglaField;
            }
            set {
                this.tipoResultadoReglaField = value;
            }
        }
        
        public int OwnerTreePathLevelTableFieldId {
            get {
                return this.ownerTreePathLevelTableFieldIdField;
            }
            set {
                this.ownerTreePathLevelTableFieldIdField = value;
            }
        }
        
        public int OrdenDatosPanel {
            get {
                return this.ordenDatosPanelField;
            }
            set {
                this.ordenDatosPanelField = value;
            }
        }
        
        public TipoDatoEnTabla SecondaryColumnType {
            get {
                return this.secondaryColumnTypeField;
            }
            set {
                this.secondaryColumnTypeField = value;
            }
        }
        
        public string SecondaryInternalName {
            get {
                return this.secondaryInternalNameField;
            }
            set {
                this.secondaryInternalNameField = value;
            }
        }
        
        public bool AuditField {
            get {
                return this.auditFieldField;
            }
            set {
                this.auditFieldField = value;
            }
        }
        
        public bool ForInsert {
            get {
                return this.forInsertField;
            }
            set {
                this.forInsertField = value;
            }
        }
        
        public bool ForUpdate {
            get {
                return this.forUpdateField;
            }
            set {
                this.forUpdateField = value;
            }
        }
        
        public bool ForDelete {
            get {
                return this.forDeleteField;
            }
            set {
                this.forDeleteField = value;
            }
        }
        
        public int Deployed {
            get {
                return this.deployedField;
            }
            set {
                this.deployedField = value;
            }
        }
        
        public string AuditFieldDescription {
            get {
                return this.auditFieldDescriptionField;
            }
            set {
                this.auditFieldDescriptionField = value;
            }
        }
    }
}
