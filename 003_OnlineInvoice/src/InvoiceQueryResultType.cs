/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://schemas.nav.gov.hu/OSA/1.0/api")]
public class InvoiceQueryResultType {
    
    private byte[] invoiceField;
    
    private AuditDataType auditDataField;
    
    private InvoiceReferenceType invoiceReferenceField;
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
    public byte[] invoice {
        get {
            return this.invoiceField;
        }
        set {
            this.invoiceField = value;
        }
    }
    
    /// <remarks/>
    public AuditDataType auditData {
        get {
            return this.auditDataField;
        }
        set {
            this.auditDataField = value;
        }
    }
    
    /// <remarks/>
    public InvoiceReferenceType invoiceReference {
        get {
            return this.invoiceReferenceField;
        }
        set {
            this.invoiceReferenceField = value;
        }
    }
}
