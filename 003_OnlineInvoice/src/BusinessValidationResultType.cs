using System.Xml.Serialization;

/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://schemas.nav.gov.hu/OSA/1.0/api")]
public class BusinessValidationResultType {
    
    private BusinessResultCodeType validationResultCodeField;
    
    private string validationErrorCodeField;
    
    private string messageField;
    
    private PointerType pointerField;
    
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
    public string validationErrorCode {
        get {
            return this.validationErrorCodeField;
        }
        set {
            this.validationErrorCodeField = value;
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
    
    /// <remarks/>
    public PointerType pointer {
        get {
            return this.pointerField;
        }
        set {
            this.pointerField = value;
        }
    }
}
