#pragma warning disable 1591

namespace GestorDocumental.MiviRiaDES {
    using System.Xml.Serialization;
    using System;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Web.Services;
    using System.Data;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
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
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public abstract class CampoTabla : BaseEntidad {
        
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class CampoTablaFamiliaClase : CampoTabla {
        
        private eFamilia familiaEnSeleccionFamiliaField;
        
        private TipoSeleccionFamilia tipoDeSeleccionField;
        
        private ePrefiltroFamilia prefiltroFamiliaField;
        
        private int idFamiliaDefinibleField;
        
        public eFamilia FamiliaEnSeleccionFamilia {
            get {
                return this.familiaEnSeleccionFamiliaField;
            }
            set {
                this.familiaEnSeleccionFamiliaField = value;
            }
        }
        public TipoSeleccionFamilia TipoDeSeleccion {
            get {
                return this.tipoDeSeleccionField;
            }
            set {
                this.tipoDeSeleccionField = value;
            }
        }
        public ePrefiltroFamilia PrefiltroFamilia {
            get {
                return this.prefiltroFamiliaField;
            }
            set {
                this.prefiltroFamiliaField = value;
            }
        }
        public int IdFamiliaDefinible {
            get {
                return this.idFamiliaDefinibleField;
            }
            set {
                this.idFamiliaDefinibleField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class CampoTablaBooleano : CampoTabla {
        
        private eTypeMask typeMaskFormField;
        
        private eTypeMask typeMaskGridField;
        
        private string maskGridOKColorField;
        
        private string maskGridKOColorField;
        
        public eTypeMask TypeMaskForm {
            get {
                return this.typeMaskFormField;
            }
            set {
                this.typeMaskFormField = value;
            }
        }
        public eTypeMask TypeMaskGrid {
            get {
                return this.typeMaskGridField;
            }
            set {
                this.typeMaskGridField = value;
            }
        }
        public string MaskGridOKColor {
            get {
                return this.maskGridOKColorField;
            }
            set {
                this.maskGridOKColorField = value;
            }
        }
        public string MaskGridKOColor {
            get {
                return this.maskGridKOColorField;
            }
            set {
                this.maskGridKOColorField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class CampoTablaCalculado : CampoTabla {
        
        private string formulaField;
        
        public string Formula {
            get {
                return this.formulaField;
            }
            set {
                this.formulaField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class CampoTablaFecha : CampoTabla {
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class CampoTablaGrupoDeCampos : CampoTabla {
        
        private CampoTabla[] listaCamposAgrupadosField;
        
        private object[] listaPiesField;
        
        private int idTerminoGCPadreField;
        
        private eRequiredSignedType requiredSignedField;
        
        public CampoTabla[] ListaCamposAgrupados {
            get {
                return this.listaCamposAgrupadosField;
            }
            set {
                this.listaCamposAgrupadosField = value;
            }
        }
        public object[] ListaPies {
            get {
                return this.listaPiesField;
            }
            set {
                this.listaPiesField = value;
            }
        }
        public int IdTerminoGCPadre {
            get {
                return this.idTerminoGCPadreField;
            }
            set {
                this.idTerminoGCPadreField = value;
            }
        }
        public eRequiredSignedType RequiredSigned {
            get {
                return this.requiredSignedField;
            }
            set {
                this.requiredSignedField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class CampoTablaListaOpciones : CampoTabla {
        
        private System.Data.DataTable opcionesField;
        
        private bool campoSPField;
        
        private eOpSeleccionVer viewOptionsTypeField;
        
        public System.Data.DataTable Opciones {
            get {
                return this.opcionesField;
            }
            set {
                this.opcionesField = value;
            }
        }
        public bool CampoSP {
            get {
                return this.campoSPField;
            }
            set {
                this.campoSPField = value;
            }
        }
        public eOpSeleccionVer ViewOptionsType {
            get {
                return this.viewOptionsTypeField;
            }
            set {
                this.viewOptionsTypeField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class CampoTablaListaOpcionesMultiple : CampoTabla {
        
        private System.Data.DataTable opcionesField;
        
        public System.Data.DataTable Opciones {
            get {
                return this.opcionesField;
            }
            set {
                this.opcionesField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class CampoTablaListaRegistros : CampoTabla {
        
        private TipoListasRegistros tipoRegistrosField;
        
        public TipoListasRegistros TipoRegistros {
            get {
                return this.tipoRegistrosField;
            }
            set {
                this.tipoRegistrosField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/")]
    public class CampoTablaMultilinea : CampoTabla {
        
        private int numLineasField;
        
        public int NumLineas {
            get {
                return this.numLineasField;
            }
            set {
                this.numLineasField = value;
            }
        }
    }

}

#pragma warning restore 1591
