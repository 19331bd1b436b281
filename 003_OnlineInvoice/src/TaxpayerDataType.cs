/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://schemas.nav.gov.hu/OSA/1.0/api")]
public class TaxpayerDataType {
    
    private string taxpayerNameField;
    
    private TaxpayerAddressType taxpayerAddressField;
    
    /// <remarks/>
    public string taxpayerName {
        get {
            return this.taxpayerNameField;
        }
        set {
            this.taxpayerNameField = value;
        }
    }
    
    /// <remarks/>
    public TaxpayerAddressType taxpayerAddress {
        get {
            return this.taxpayerAddressField;
        }
        set {
            this.taxpayerAddressField = value;
        }
    }
}
