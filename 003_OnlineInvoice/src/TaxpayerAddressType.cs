/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://schemas.nav.gov.hu/OSA/1.0/api")]
public class TaxpayerAddressType {
    
    private string countryCodeField;
    
    private string postalCodeField;
    
    private string cityField;
    
    private string streetNameField;
    
    private string publicPlaceCategoryField;
    
    private string numberField;
    
    private string buildingField;
    
    private string staircaseField;
    
    private string floorField;
    
    private string doorField;
    
    /// <remarks/>
    public string countryCode {
        get {
            return this.countryCodeField;
        }
        set {
            this.countryCodeField = value;
        }
    }
    
    /// <remarks/>
    public string postalCode {
        get {
            return this.postalCodeField;
        }
        set {
            this.postalCodeField = value;
        }
    }
    
    /// <remarks/>
    public string city {
        get {
            return this.cityField;
        }
        set {
            this.cityField = value;
        }
    }
    
    /// <remarks/>
    public string streetName {
        get {
            return this.streetNameField;
        }
        set {
            this.streetNameField = value;
        }
    }
    
    /// <remarks/>
    public string publicPlaceCategory {
        get {
            return this.publicPlaceCategoryField;
        }
        set {
            this.publicPlaceCategoryField = value;
        }
    }
    
    /// <remarks/>
    public string number {
        get {
            return this.numberField;
        }
        set {
            this.numberField = value;
        }
    }
    
    /// <remarks/>
    public string building {
        get {
            return this.buildingField;
        }
        set {
            this.buildingField = value;
        }
    }
    
    /// <remarks/>
    public string staircase {
        get {
            return this.staircaseField;
        }
        set {
            this.staircaseField = value;
        }
    }
    
    /// <remarks/>
    public string floor {
        get {
            return this.floorField;
        }
        set {
            this.floorField = value;
        }
    }
    
    /// <remarks/>
    public string door {
        get {
            return this.doorField;
        }
        set {
            this.doorField = value;
        }
    }
}
