/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://schemas.nav.gov.hu/OSA/1.0/api")]
public class ProcessingResultType {
    
    private int indexField;
    
    private InvoiceStatusType invoiceStatusField;
    
    private TechnicalValidationResultType[] schemaValidationMessagesField;
    
    private BusinessValidationResultType[] businessValidationMessagesField;
    
    private byte[] originalRequestField;
    
    /// <remarks/>
    public int index {
        get {
            return this.indexField;
        }
        set {
            this.indexField = value;
        }
    }
    
    /// <remarks/>
    public InvoiceStatusType invoiceStatus {
        get {
            return this.invoiceStatusField;
        }
        set {
            this.invoiceStatusField = value;
        }
    }
    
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
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("businessValidationMessages")]
    public BusinessValidationResultType[] businessValidationMessages {
        get {
            return this.businessValidationMessagesField;
        }
        set {
            this.businessValidationMessagesField = value;
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
    public byte[] originalRequest {
        get {
            return this.originalRequestField;
        }
        set {
            this.originalRequestField = value;
        }
    }
}
