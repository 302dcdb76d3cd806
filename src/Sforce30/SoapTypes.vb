Namespace Sforce30

    ''' <summary>
    ''' Square brackets are needed because Error is a Visual Basic keyword. One failure reported
    ''' inside a DeleteResult or SaveResult.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class [Error]

        ''' <summary>
        ''' Naming the element on an array writes each entry as a repeated &lt;fields&gt; element
        ''' with no wrapper. IsNullable lets a Nothing entry be written as xsi:nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fields", IsNullable:=True)> _
        Public fields() As String

        Public message As String

        Public statusCode As StatusCode

    End Class

    ''' <summary>
    ''' One lead-conversion request. Members marked IsNullable are written as xsi:nil elements when
    ''' Nothing instead of being left out.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class LeadConvert

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public accountId As String

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public contactId As String

        ''' <summary>
        ''' Members without IsNullable, such as convertedStatus and leadId, are dropped from the XML
        ''' entirely when Nothing.
        ''' </summary>
        Public convertedStatus As String

        ''' <summary>
        ''' The Boolean members have no matching Specified flag, so they are always written and
        ''' default to False when never set.
        ''' </summary>
        Public doNotCreateOpportunity As Boolean

        Public leadId As String

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public opportunityName As String

        Public overwriteLeadSource As Boolean

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public ownerId As String

        Public sendNotificationEmail As Boolean

    End Class

    ''' <summary>
    ''' Pairs a record id with a success flag and any errors, which repeat directly under the result
    ''' element.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class DeleteResult

        <System.Xml.Serialization.XmlElementAttribute("errors", IsNullable:=True)> _
        Public errors() As [Error]

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public id As String

        Public success As Boolean

    End Class

    ''' <summary>
    ''' Same members as DeleteResult. As a separate class it takes its own schema type name, since
    ''' XmlType without TypeName uses the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class SaveResult

        <System.Xml.Serialization.XmlElementAttribute("errors", IsNullable:=True)> _
        Public errors() As [Error]

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public id As String

        Public success As Boolean

    End Class

    ''' <summary>
    ''' Lists the picklist entries for one named picklist under one record type. RecordTypeMapping
    ''' holds an array of these.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class PicklistForRecordType

        Public picklistName As String

        <System.Xml.Serialization.XmlElementAttribute("picklistValues", IsNullable:=True)> _
        Public picklistValues() As PicklistEntry

    End Class

    ''' <summary>
    ''' Field and PicklistForRecordType both use this type, so a change here alters both describe
    ''' results.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class PicklistEntry

        Public active As Boolean

        Public defaultValue As Boolean

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public label As String

        Public value As String

    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class RecordTypeMapping

        Public available As Boolean

        Public defaultRecordTypeMapping As Boolean

        Public layoutId As String

        Public name As String

        <System.Xml.Serialization.XmlElementAttribute("picklistsForRecordType", IsNullable:=True)> _
        Public picklistsForRecordType() As PicklistForRecordType

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public recordTypeId As String

    End Class

    ''' <summary>
    ''' The innermost piece of a layout. DescribeLayoutItem holds an array of these.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class DescribeLayoutComponent

        Public tabOrder As Integer

        Public type As layoutComponentType

        Public value As String

    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class DescribeLayoutItem

        Public editable As Boolean

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public label As String

        ''' <summary>
        ''' No IsNullable here, so a Nothing array writes no elements at all rather than nil
        ''' markers.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("layoutComponents")> _
        Public layoutComponents() As DescribeLayoutComponent

        Public placeholder As Boolean

        Public required As Boolean

    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class DescribeLayoutRow

        <System.Xml.Serialization.XmlElementAttribute("layoutItems")> _
        Public layoutItems() As DescribeLayoutItem

        ''' <summary>
        ''' Sent as its own count next to layoutItems. Nothing in this class keeps the two in step,
        ''' so code that fills one must set the other.
        ''' </summary>
        Public numItems As Integer

    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class DescribeLayoutSection

        Public columns As Integer

        Public heading As String

        <System.Xml.Serialization.XmlElementAttribute("layoutRows")> _
        Public layoutRows() As DescribeLayoutRow

        ''' <summary>
        ''' Like numItems on a row, rows is an independent count beside layoutRows and is not
        ''' derived from that array's length.
        ''' </summary>
        Public rows As Integer

        Public useHeading As Boolean

    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class DescribeLayout

        <System.Xml.Serialization.XmlElementAttribute("detailLayoutSections")> _
        Public detailLayoutSections() As DescribeLayoutSection

        <System.Xml.Serialization.XmlElementAttribute("editLayoutSections")> _
        Public editLayoutSections() As DescribeLayoutSection

        Public id As String

    End Class

    ''' <summary>
    ''' Nests as layouts → DescribeLayout → detail and edit DescribeLayoutSection →
    ''' DescribeLayoutRow → DescribeLayoutItem → DescribeLayoutComponent. recordTypeMappings is a
    ''' separate branch.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class DescribeLayoutResult

        <System.Xml.Serialization.XmlElementAttribute("layouts")> _
        Public layouts() As DescribeLayout

        <System.Xml.Serialization.XmlElementAttribute("recordTypeMappings")> _
        Public recordTypeMappings() As RecordTypeMapping

    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class DescribeGlobalResult

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public encoding As String

        Public maxBatchSize As Integer

        ''' <summary>
        ''' Each name becomes a repeated &lt;types&gt; element. A Nothing entry is written as
        ''' xsi:nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("types", IsNullable:=True)> _
        Public types() As String

    End Class

    ''' <summary>
    ''' Describes one field. Booleans and Integers are always written, while picklistValues and
    ''' referenceTo repeat as bare elements.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class Field

        Public autoNumber As Boolean

        Public byteLength As Integer

        Public createable As Boolean

        Public custom As Boolean

        Public defaultedOnCreate As Boolean

        Public digits As Integer

        Public filterable As Boolean

        Public label As String

        Public length As Integer

        Public name As String

        Public nameField As Boolean

        Public nillable As Boolean

        <System.Xml.Serialization.XmlElementAttribute("picklistValues", IsNullable:=True)> _
        Public picklistValues() As PicklistEntry

        Public precision As Integer

        <System.Xml.Serialization.XmlElementAttribute("referenceTo", IsNullable:=True)> _
        Public referenceTo() As String

        Public restrictedPicklist As Boolean

        Public scale As Integer

        Public soapType As soapType

        Public type As fieldType

        Public updateable As Boolean

    End Class

    ''' <summary>
    ''' fields holds one Field per described field. Members marked IsNullable may come back as
    ''' Nothing when the response carries xsi:nil.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class DescribeSObjectResult

        Public activateable As Boolean

        Public createable As Boolean

        Public custom As Boolean

        Public deletable As Boolean

        <System.Xml.Serialization.XmlElementAttribute("fields", IsNullable:=True)> _
        Public fields() As Field

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public keyPrefix As String

        Public label As String

        Public layoutable As Boolean

        Public name As String

        Public queryable As Boolean

        Public replicateable As Boolean

        Public retrieveable As Boolean

        Public searchable As Boolean

        Public undeletable As Boolean

        Public updateable As Boolean

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public urlDetail As String

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public urlEdit As String

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public urlNew As String

    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class LoginResult

        Public passwordExpired As Boolean

        ''' <summary>
        ''' serverUrl and sessionId are nullable, so an xsi:nil value deserializes to Nothing rather
        ''' than an empty string.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public serverUrl As String

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public sessionId As String

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public userId As String

    End Class

    ''' <summary>
    ''' Deriving from SoapHeader lets a web service proxy send this in the SOAP Header. XmlRoot
    ''' names the header element's namespace, and IsNullable:=False stops a nil root from being
    ''' written.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:partner.soap.sforce.com", IsNullable:=False)> _
    Public Class SessionHeader
        Inherits System.Web.Services.Protocols.SoapHeader

        Public sessionId As String
    End Class

    <System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:partner.soap.sforce.com", IsNullable:=False), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class QueryOptions
        Inherits System.Web.Services.Protocols.SoapHeader

        ''' <summary>
        ''' Follows the XmlSerializer Specified convention. For example, batchSize = 500 is only
        ''' sent once batchSizeSpecified = True; otherwise the element is omitted.
        ''' </summary>
        Public batchSize As Integer

        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML. It only decides whether batchSize is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public batchSizeSpecified As Boolean
    End Class

    <System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:partner.soap.sforce.com", IsNullable:=False), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class SaveOptions
        Inherits System.Web.Services.Protocols.SoapHeader

        ''' <summary>
        ''' Always written because it has no Specified flag. assignmentRuleId below is written as
        ''' xsi:nil when Nothing.
        ''' </summary>
        Public autoAssign As Boolean

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public assignmentRuleId As String
    End Class

    <System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:partner.soap.sforce.com", IsNullable:=False), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class CallOptions
        Inherits System.Web.Services.Protocols.SoapHeader

        ''' <summary>
        ''' A plain string with no IsNullable, so Nothing drops the &lt;client&gt; element from the
        ''' header.
        ''' </summary>
        Public client As String
    End Class

End Namespace
