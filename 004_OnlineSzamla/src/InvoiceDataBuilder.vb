' Builds the invoice-data XML for one invoice from a DataSet of header, line and VAT-summary
' tables, and can also produce a separate annulment document. The constructor creates a skeleton:
' one invoice holding one summary, which holds one normal summary, plus an invoice reference for
' operations other than CREATE. CreateInvoiceXML fills that skeleton in place and serializes it
' through GenXML. Column values reach object paths through a dictionary that LoadInvoiceDictionary
' fills from an XML file, so the dictionary must be loaded first or no column is mapped.
' SetObjProperty cleans each value and passes it to Utils.SetPropertyEx.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Collections.Generic

<Serializable(),
System.Diagnostics.DebuggerStepThrough(),
System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.33440"),
System.ComponentModel.DesignerCategoryAttribute("code"),
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data"),
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.nav.gov.hu/OSA/2.0/data", IsNullable:=False)> _
Public Class InvoiceData
    Inherits InvoiceDataType


    Public Sub New()
        CreateEmptyObject()
    End Sub
    Public Sub New(ByVal operation As ManageInvoiceOperationType)
        CreateEmptyObject(operation)
    End Sub
    ''' <summary>
    ''' Later code depends on this shape: invoiceMain.Items(0) is the only InvoiceType and its
    ''' invoiceSummary.Items(0) is a SummaryNormalType, and CreateInvoiceXML casts both without
    ''' checking. The invoice number starts empty and the issue date Nothing until a mapped column
    ''' sets them.
    ''' </summary>
    Private Sub CreateEmptyObject(Optional ByVal operation As ManageInvoiceOperationType = ManageInvoiceOperationType.CREATE)
        Dim invc As New InvoiceType
        With invc
            .invoiceHead = New InvoiceHeadType()
            .invoiceSummary = New SummaryType
            .productFeeSummary = (New List(Of ProductFeeSummaryType)).ToArray
            ' A reference object is created only for operations other than CREATE; for STORNO,
            ' CreateInvoiceXML replaces it with a new one anyway.
            If operation <> ManageInvoiceOperationType.CREATE Then
                .invoiceReference = New InvoiceReferenceType
            End If

            Dim summary As New SummaryNormalType
            Dim summary_list As New List(Of SummaryNormalType)
            summary_list.Add(summary)
            .invoiceSummary.Items = summary_list.ToArray

        End With

        Dim inv_main As New InvoiceMainType
        Dim inv_list As New List(Of InvoiceType)
        inv_list.Add(invc)
        inv_main.Items = inv_list.ToArray

        Me.invoiceIssueDate = Nothing
        Me.invoiceNumber = ""
        Me.invoiceMain = inv_main

    End Sub

    ''' <summary>
    ''' Serializes the whole object, including the invoiceMain tree filled by CreateInvoiceXML,
    ''' through a writer constructed with UTF-8.
    ''' </summary>
    Public Function GenXML() As String
        Dim serializer As Xml.Serialization.XmlSerializer = New XmlSerializer(GetType(InvoiceData))
        Using writer As StringWriter = New StringWriterWithEncoding(System.Text.Encoding.UTF8)
            serializer.Serialize(writer, Me)
            Return writer.ToString
        End Using
    End Function


    'Dictionary for fields of xml tags
    Private ISzotar As New Dictionary(Of String, String)


    ''' <summary>
    ''' DBNull is skipped, so the target keeps its earlier value, for example the 0.27 vatPercentage
    ''' default set on lines and summaries. Strings are trimmed and made single-line: LF becomes a
    ''' space and CR is dropped, so "a" &amp; vbCrLf &amp; "b " becomes "a b". Value must not be
    ''' Nothing, because GetType is called on it.
    ''' </summary>
    Public Sub SetObjProperty(ByVal Parent As Object, _
      ByVal QualifyedPath As String, ByVal Value As Object)

        If Value Is System.DBNull.Value Then
            Return
        End If

        If Value.GetType Is GetType(String) Then
            Value = CType(Value, String).Trim
            Value = CType(Value, String).Replace(vbLf, " ").Replace(vbCr, "")
        End If

        Utils.SetPropertyEx(Parent, QualifyedPath, Value, True)

    End Sub

    ''' <summary>
    ''' Reads rows with QualifyedPath and FieldName columns from the file, with DTD processing
    ''' prohibited and no resolver. The map is keyed by FieldName, which is matched against DataSet
    ''' column names. Rows with an empty FieldName are skipped. A repeated FieldName makes
    ''' Dictionary.Add throw, and the previous map stays in use because ISzotar is only replaced at
    ''' the end.
    ''' </summary>
    Public Sub LoadInvoiceDictionary(ByVal file As String)

        Dim L_dic As New Dictionary(Of String, String)
        Dim DT As New DataTable
        DT.Columns.Add("QualifyedPath", GetType(String))
        DT.Columns.Add("FieldName", GetType(String))
        DT.TableName = "InvoiceDictionary"
        Dim settings As New XmlReaderSettings
        settings.DtdProcessing = DtdProcessing.Prohibit
        settings.XmlResolver = Nothing
        Using reader As XmlReader = XmlReader.Create(file, settings)
            DT.ReadXml(reader)
        End Using

        If DT.Rows.Count > 0 Then
            For Each row As DataRow In DT.Rows
                If Not String.IsNullOrEmpty(row("FieldName").ToString) Then
                    L_dic.Add(row("FieldName"), row("QualifyedPath"))
                End If
            Next
        End If

        ISzotar = L_dic
    End Sub

    ''' <summary>
    ''' Builds a standalone annulment document, not this invoice. The reference comes from column
    ''' csorszam of the first row of the first table, so that row must exist.
    ''' </summary>
    Public Function CreateAnnulXML(ByVal ds As DataSet) As String
        Dim annl As New InvoiceAnnulment
        annl.annulmentCode = AnnulmentCodeType.ERRATIC_DATA
        annl.annulmentReference = ds.Tables(0).Rows(0).Item("csorszam")
        ' The sortable "s" format gives seconds and no zone; the suffix adds zero milliseconds and
        ' the Z marker. The value is the shared Utils.utcDate, not the current time.
        annl.annulmentTimestamp = OnlineSzamla.Utils.utcDate.ToString("s") + ".000Z"
        annl.annulmentReason = "Technikai hiba XML generálásnál"

        Dim serializer As New XmlSerializer(GetType(InvoiceAnnulment))
        Using writer As StringWriter = New StringWriterWithEncoding(System.Text.Encoding.UTF8)
            serializer.Serialize(writer, annl)
            Return writer.ToString
        End Using
    End Function


    ''' <summary>
    ''' Needs three tables: table 0 for head and summary fields, table 1 for lines, table 2 for
    ''' VAT-rate summaries. Each column whose name is a dictionary key is routed by the substring
    ''' found in its path. Results accumulate on this object, so a second call overwrites the mapped
    ''' fields again and returns the serialized whole.
    ''' </summary>
    Public Function CreateInvoiceXML(ByVal ds As DataSet, Optional ByVal operation As ManageInvoiceOperationType = ManageInvoiceOperationType.CREATE) As String


        Dim invcMT As InvoiceMainType = Me.invoiceMain

        ' Every header row is applied in turn, so with several rows the last non-null value of a
        ' column wins.
        For Each row As DataRow In ds.Tables(0).Rows
            For Each col As DataColumn In row.Table.Columns
                Dim ColumnName As String = col.ColumnName
                If ISzotar.ContainsKey(ColumnName) AndAlso ISzotar(ColumnName).Contains(".invoiceHead") Then
                    ' The path is cut after its first dot and resolved against invoiceMain, so for
                    ' a.Items(0).invoiceHead.b the part Items(0).invoiceHead.b is set.
                    SetObjProperty(invcMT, _
                      ISzotar(ColumnName).Substring(ISzotar(ColumnName).IndexOf(".") + 1), row(ColumnName))

                End If

                If ISzotar.ContainsKey(ColumnName) AndAlso ISzotar(ColumnName).Contains(".invoiceSummary") Then
                    ' For x.invoiceSummary.summaryNormal.net the path becomes
                    ' invoiceSummary.summaryNormal.net, then summaryNormal.net, and finally
                    ' Items(0).net. That last path is set on the summary object, reaching the
                    ' single SummaryNormalType slot.
                    Dim propName As String = ISzotar(ColumnName).Substring(ISzotar(ColumnName).IndexOf(".invoiceSummary") + 1)
                    propName = propName.Substring(propName.IndexOf(".") + 1)
                    SetObjProperty(CType(invcMT.Items(0), InvoiceType).invoiceSummary, _
                                    propName.Replace("summaryNormal.", "Items(0)."), row(ColumnName))
                End If
            Next
        Next


        'INVOICE STORNO
        Select Case operation
            Case ManageInvoiceOperationType.STORNO
                ' Any reference the constructor made is discarded here.
                CType(invcMT.Items(0), InvoiceType).invoiceReference = New InvoiceReferenceType
                ' Taken from column cebizszam of the first header row. The storno is the first
                ' modifying document of that invoice, so its modification index is 1.
                CType(invcMT.Items(0), InvoiceType).invoiceReference.originalInvoiceNumber = ds.Tables(0).Rows(0).Item("cebizszam")
                CType(invcMT.Items(0), InvoiceType).invoiceReference.modificationIndex = 1
                CType(invcMT.Items(0), InvoiceType).invoiceReference.modifyWithoutMaster = False

        End Select

        'LINES
        Dim liList As New List(Of LineType)
        ' Each line starts with a normal amounts block whose VAT rate defaults to 0.27 as a
        ' percentage, so a line whose rate column is absent or DBNull keeps that value.
        For Each row As DataRow In ds.Tables(1).Rows
            Dim li As New LineType
            Dim lam As New LineAmountsNormalType
            li.Item = lam
            Dim vr As New VatRateType
            vr.ItemElementName = ItemChoiceType1.vatPercentage
            vr.Item = 0.27D
            CType(li.Item, LineAmountsNormalType).lineVatRate = vr


            For Each col As DataColumn In row.Table.Columns
                Dim ColumnName As String = col.ColumnName

                If ISzotar.ContainsKey(ColumnName) AndAlso ISzotar(ColumnName).Contains(".line") Then
                    ' A trailing vatPercentage step is renamed to Item because the rate lives in
                    ' the choice field Item, while ItemElementName selects the element. For
                    ' example, x.line.lineVatRate.vatPercentage turns into
                    ' line.lineVatRate.vatPercentage, then lineVatRate.vatPercentage, then
                    ' lineVatRate.Item.
                    Dim propName As String = ISzotar(ColumnName).Substring(ISzotar(ColumnName).IndexOf(".line") + 1)
                    propName = propName.Substring(propName.IndexOf(".") + 1)
                    SetObjProperty(li, _
                                    propName.Replace(".vatPercentage", ".Item"), row(ColumnName))

                End If
            Next

            CType(li.Item, LineAmountsNormalType).lineVatRate.ItemElementName = ItemChoiceType1.vatPercentage
            ' A rate equal to 0 is written as an exemption carrying the fixed text instead of a
            ' percentage; any other value stays a percentage.
            If CType(li.Item, LineAmountsNormalType).lineVatRate.Item = 0 Then
                CType(li.Item, LineAmountsNormalType).lineVatRate.ItemElementName = ItemChoiceType1.vatExemption
                CType(li.Item, LineAmountsNormalType).lineVatRate.Item = "Adómentes"
            Else
                CType(li.Item, LineAmountsNormalType).lineVatRate.ItemElementName = ItemChoiceType1.vatPercentage
            End If

            'STORNO
            If operation = ManageInvoiceOperationType.STORNO Then
                li.lineModificationReference = New LineModificationReferenceType
                ' The reference is offset by the row count: with 3 line rows and lineNumber 2 it
                ' becomes 3 + 2 = 5. If lineNumber holds text, CDbl must be able to parse it.
                li.lineModificationReference.lineNumberReference = ds.Tables(1).Rows.Count + CDbl(li.lineNumber)
                li.lineModificationReference.lineOperation = LineOperationType.CREATE
            End If

            liList.Add(li)
        Next
        ' With no line rows, invoiceLines is left as the skeleton had it.
        If liList.Count > 0 Then
            invcMT.Items(0).invoiceLines = liList.ToArray
        End If

        'SUMMARIES

        Dim sumList As New List(Of SummaryByVatRateType)
        ' Each VAT-summary row gets the same 0.27 percentage default and the same
        ' zero-to-exemption rule as the lines.
        For Each row As DataRow In ds.Tables(2).Rows
            Dim sum As New SummaryByVatRateType
            Dim vr As New VatRateType
            vr.ItemElementName = ItemChoiceType1.vatPercentage
            vr.Item = 0.27D
            sum.vatRate = vr


            For Each col As DataColumn In row.Table.Columns
                Dim ColumnName As String = col.ColumnName
                If ISzotar.ContainsKey(ColumnName) AndAlso ISzotar(ColumnName).Contains(".summaryByVatRate") Then
                    Dim propName As String = ISzotar(ColumnName).Substring(ISzotar(ColumnName).IndexOf(".summaryByVatRate") + 1)
                    propName = propName.Substring(propName.IndexOf(".") + 1)
                    SetObjProperty(sum, _
                                    propName.Replace(".vatPercentage", ".Item"), row(ColumnName))

                End If
            Next

            If sum.vatRate.Item = 0 Then
                sum.vatRate.ItemElementName = ItemChoiceType1.vatExemption
                sum.vatRate.Item = "Adómentes"
            Else
                sum.vatRate.ItemElementName = ItemChoiceType1.vatPercentage
            End If

            sumList.Add(sum)
        Next
        If liList.Count > 0 Then
            ' The summaries go into the single SummaryNormalType created by the constructor.
            CType(invcMT.Items(0).invoiceSummary.Items(0), SummaryNormalType).summaryByVatRate = sumList.ToArray
        End If


        Return Me.GenXML()

    End Function
End Class
