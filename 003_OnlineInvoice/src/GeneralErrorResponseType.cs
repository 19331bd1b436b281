using System.Xml.Serialization;

/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://schemas.nav.gov.hu/OSA/1.0/api")]
public class GeneralErrorResponseType : BasicResponseType {
    
    private TechnicalValidationResultType[] schemaValidationMessagesField;
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("schemaValidationMessages")]
    public TechnicalValidationResultType[] schemaValidationMessages {
        get {
            return this.schemaValidationMessagesField;
        }
        set {
            this.schemaValidationMessagesField = value;
        }
    }
}
