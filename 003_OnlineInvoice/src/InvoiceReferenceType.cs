using System.Xml.Serialization;

/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://schemas.nav.gov.hu/OSA/1.0/data")]
public class InvoiceReferenceType {
    
    private string originalInvoiceNumberField;
    
    private System.DateTime modificationIssueDateField;
    
    private System.DateTime modificationTimestampField;
    
    private string lastModificationReferenceField;
    
    private bool modifyWithoutMasterField;
    
    public InvoiceReferenceType() {
        this.modifyWithoutMasterField = false;
    }
    
    /// <remarks/>
    public string originalInvoiceNumber {
        get {
            return this.originalInvoiceNumberField;
        }
        set {
            this.originalInvoiceNumberField = value;
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(DataType="date")]
    public System.DateTime modificationIssueDate {
        get {
            return this.modificationIssueDateField;
        }
        set {
            this.modificationIssueDateField = value;
        }
    }
    
    /// <remarks/>
    public System.DateTime modificationTimestamp {
        get {
            return this.modificationTimestampField;
        }
        set {
            this.modificationTimestampField = value;
        }
    }
    
    /// <remarks/>
    public string lastModificationReference {
        get {
            return this.lastModificationReferenceField;
        }
        set {
            this.lastModificationReferenceField = value;
        }
    }
    
    /// <remarks/>
    public bool modifyWithoutMaster {
        get {
            return this.modifyWithoutMasterField;
        }
        set {
            this.modifyWithoutMasterField = value;
        }
    }
}
