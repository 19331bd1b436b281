using System.Xml.Serialization;

/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://schemas.nav.gov.hu/OSA/1.0/api")]
[System.Xml.Serialization.XmlIncludeAttribute(typeof(GeneralErrorResponseType))]
public class BasicResponseType {
    
    private BasicHeaderType headerField;
    
    private BasicResultType resultField;
    
    private SoftwareType softwareField;
    
    /// <remarks/>
    public BasicHeaderType header {
        get {
            return this.headerField;
        }
        set {
            this.headerField = value;
        }
    }
    
    /// <remarks/>
    public BasicResultType result {
        get {
            return this.resultField;
        }
        set {
            this.resultField = value;
        }
    }
    
    /// <remarks/>
    public SoftwareType software {
        get {
            return this.softwareField;
        }
        set {
            this.softwareField = value;
        }
    }
}
