/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://schemas.nav.gov.hu/OSA/1.0/api")]
public class TechnicalValidationResultType {
    
    private BusinessResultCodeType validationResultCodeField;
    
    private string messageField;
    
    /// <remarks/>
    public BusinessResultCodeType validationResultCode {
        get {
            return this.validationResultCodeField;
        }
        set {
            this.validationResultCodeField = value;
        }
    }
    
    /// <remarks/>
    public string message {
        get {
            return this.messageField;
        }
        set {
            this.messageField = value;
        }
    }
}
