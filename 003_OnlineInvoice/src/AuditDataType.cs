using System.ComponentModel;

/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://schemas.nav.gov.hu/OSA/1.0/api")]
public class AuditDataType {
    
    private System.DateTime insdateField;
    
    private string insCusUserField;
    
    private SourceType sourceField;
    
    private string transactionIdField;
    
    private bool userConfirmationField;
    
    public AuditDataType() {
        this.userConfirmationField = false;
    }
    
    /// <remarks/>
    public System.DateTime insdate {
        get {
            return this.insdateField;
        }
        set {
            this.insdateField = value;
        }
    }
    
    /// <remarks/>
    public string insCusUser {
        get {
            return this.insCusUserField;
        }
        set {
            this.insCusUserField = value;
        }
    }
    
    /// <remarks/>
    public SourceType source {
        get {
            return this.sourceField;
        }
        set {
            this.sourceField = value;
        }
    }
    
    /// <remarks/>
    public string transactionId {
        get {
            return this.transactionIdField;
        }
        set {
            this.transactionIdField = value;
        }
    }
    
    /// <remarks/>
    [System.ComponentModel.DefaultValueAttribute(false)]
    public bool userConfirmation {
        get {
            return this.userConfirmationField;
        }
        set {
            this.userConfirmationField = value;
        }
    }
}
