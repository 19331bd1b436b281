' Provides the root element for each request the program can send. Every class is an empty
' subclass whose only job is to pair a request body type with a top-level element in the API
' namespace. XmlRoot names no element, so XmlSerializer uses the class name, and renaming a class
' changes the XML that is sent. The body fields come entirely from the inherited classes: build
' the root class, fill its inherited properties, then serialize that object.
Imports System.Xml.Serialization

''' <summary>
''' AnonymousType keeps this class from being a named schema type of its own, so it exists here only
''' as a root element wrapper.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class QueryInvoiceDataRequest
    Inherits QueryInvoiceDataRequestType
End Class

''' <summary>
''' Root element for a taxpayer query. The body comes entirely from QueryTaxpayerRequestType.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class QueryTaxpayerRequest
    Inherits QueryTaxpayerRequestType
End Class

''' <summary>
''' Extends the bare BasicRequestType, so this request carries only the inherited base fields and
''' adds none of its own.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class TokenExchangeRequest
    Inherits BasicRequestType
End Class

''' <summary>
''' Root element for a transaction list query, with its body from QueryTransactionListRequestType.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class QueryTransactionListRequest
    Inherits QueryTransactionListRequestType
End Class

''' <summary>
''' Reuses QueryInvoiceDataRequestType, so an invoice check request has the same body as an invoice
''' data request. Only the root element name tells the two apart, and XmlSerializer needs a separate
''' class to produce each root name.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class QueryInvoiceCheckRequest
    Inherits QueryInvoiceDataRequestType
End Class

''' <summary>
''' Root element for a transaction status query, with its body from
''' QueryTransactionStatusRequestType.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class QueryTransactionStatusRequest
    Inherits QueryTransactionStatusRequestType
End Class

''' <summary>
''' Root element for an invoice chain digest query. The matching answer is read with
''' QueryInvoiceChainDigestResponse.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class QueryInvoiceChainDigestRequest
    Inherits QueryInvoiceChainDigestRequestType
End Class

''' <summary>
''' Root element for an invoice digest query, with its body from QueryInvoiceDigestRequestType.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class QueryInvoiceDigestRequest
    Inherits QueryInvoiceDigestRequestType
End Class

''' <summary>
''' Annulment and invoice management requests each have their own body type, unlike the check and
''' data queries, which share one.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class ManageAnnulmentRequest
    Inherits ManageAnnulmentRequestType
End Class

''' <summary>
''' Root element for invoice management requests. The answer it gets comes back through
''' ManageInvoiceResponse, which carries a transactionId.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/api", IsNullable:=False)> _
Public Class ManageInvoiceRequest
    Inherits ManageInvoiceRequestType
End Class
