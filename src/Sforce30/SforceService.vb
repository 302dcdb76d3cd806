Namespace Sforce30

    ''' <summary>
    ''' Client of the partner SOAP API 3.0. Every call carries CallOptionsValue, every call but
    ''' login carries SessionHeaderValue, and query and queryMore also carry QueryOptionsValue.
    ''' A service fault is thrown as a SoapException.
    ''' </summary>
    <System.Web.Services.WebServiceBindingAttribute(Name:="SoapBinding", [Namespace]:=SforceService.ns)> _
    Public Class SforceService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Namespace of the request and response wrapper elements of every call; the records
        ''' themselves are typed in urn:sobject.partner.soap.sforce.com, as declared on sObject.
        ''' </summary>
        Friend Const ns As String = "urn:partner.soap.sforce.com"

        ''' <summary>
        ''' Each SoapHeaderAttribute below finds this field by the text of its name, so renaming it
        ''' without changing those strings breaks every call that sends the session.
        ''' </summary>
        Public SessionHeaderValue As SessionHeader

        ''' <summary>
        ''' Sent with login as well as every other call, which all find it by the name written in
        ''' their SoapHeaderAttribute.
        ''' </summary>
        Public CallOptionsValue As CallOptions

        ''' <summary>
        ''' Serialized only into query and queryMore requests, so setting it changes nothing for the
        ''' other calls.
        ''' </summary>
        Public QueryOptionsValue As QueryOptions

        ''' <summary>
        ''' Starts at the public login endpoint; login's serverUrl replaces it for later calls.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Url is set after MyBase.New so that it replaces the base default; until the caller
            ' assigns another address, every call, login included, goes to this endpoint.
            Me.Url = "https://www.salesforce.com/services/Soap/u/3.0"
        End Sub

        ''' <summary>
        ''' An empty action string sends an empty SOAPAction header, and Literal with Wrapped puts
        ''' the arguments as child elements, named as the parameters, inside a login element in ns.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"), _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:=ns, ResponseNamespace:=ns, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function login(ByVal username As String, ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute("result")> LoginResult
            ' Invoke reads the reply through this method's attributes and returns the result first
            ' in its array, so index 0 is the LoginResult; the password travels as plain element
            ' text in the body.
            Return CType(Me.Invoke("login", New Object() {username, password})(0), LoginResult)
        End Function

        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"), _
         System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"), _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:=ns, ResponseNamespace:=ns, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function search(ByVal searchString As String) As <System.Xml.Serialization.XmlElementAttribute("result")> SearchResult
            ' Matches come back inside the SearchResult's searchRecords, each one wrapping a
            ' single sObject.
            Return CType(Me.Invoke("search", New Object() {searchString})(0), SearchResult)
        End Function

        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"), _
         System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"), _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:=ns, ResponseNamespace:=ns, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function create(<System.Xml.Serialization.XmlElementAttribute("sObjects")> ByVal sObjects() As sObject) As <System.Xml.Serialization.XmlElementAttribute("result")> SaveResult()
            ' The XmlElementAttribute on the parameter sends the array as repeated sObjects
            ' elements with no wrapper, and the reply is read back as repeated result elements,
            ' one SaveResult for each.
            Return CType(Me.Invoke("create", New Object() {sObjects})(0), SaveResult())
        End Function

        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"), _
         System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"), _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:=ns, ResponseNamespace:=ns, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function update(<System.Xml.Serialization.XmlElementAttribute("sObjects")> ByVal sObjects() As sObject) As <System.Xml.Serialization.XmlElementAttribute("result")> SaveResult()
            ' Each sObject must carry the Id of an existing record, and fields to clear go in
            ' fieldsToNull, because a field left out of Any is simply not sent.
            Return CType(Me.Invoke("update", New Object() {sObjects})(0), SaveResult())
        End Function

        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"), _
         System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"), _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:=ns, ResponseNamespace:=ns, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function delete(<System.Xml.Serialization.XmlElementAttribute("ids")> ByVal ids() As String) As <System.Xml.Serialization.XmlElementAttribute("result")> DeleteResult()
            ' The ids go out as repeated ids elements, and each DeleteResult reports on one of
            ' them.
            Return CType(Me.Invoke("delete", New Object() {ids})(0), DeleteResult())
        End Function

        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"), _
         System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"), _
         System.Web.Services.Protocols.SoapHeaderAttribute("QueryOptionsValue"), _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:=ns, ResponseNamespace:=ns, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function query(ByVal queryString As String) As <System.Xml.Serialization.XmlElementAttribute("result")> QueryResult
            ' A result whose done is False carries the queryLocator to pass to queryMore for the
            ' next batch.
            Return CType(Me.Invoke("query", New Object() {queryString})(0), QueryResult)
        End Function

        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"), _
         System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"), _
         System.Web.Services.Protocols.SoapHeaderAttribute("QueryOptionsValue"), _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:=ns, ResponseNamespace:=ns, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function queryMore(ByVal queryLocator As String) As <System.Xml.Serialization.XmlElementAttribute("result")> QueryResult
            ' Call this with the queryLocator of the latest result while its done is False; each
            ' call answers the next batch.
            Return CType(Me.Invoke("queryMore", New Object() {queryLocator})(0), QueryResult)
        End Function

        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"), _
         System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"), _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:=ns, ResponseNamespace:=ns, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function retrieve(ByVal fieldList As String, ByVal sObjectType As String, <System.Xml.Serialization.XmlElementAttribute("ids")> ByVal ids() As String) As <System.Xml.Serialization.XmlElementAttribute("result", IsNullable:=True)> sObject()
            ' fieldList is a single comma-separated string; IsNullable on the result lets an id
            ' with no record come back as a nil element, which reads as Nothing at that place in
            ' the array.
            Return CType(Me.Invoke("retrieve", New Object() {fieldList, sObjectType, ids})(0), sObject())
        End Function

        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"), _
         System.Web.Services.Protocols.SoapHeaderAttribute("CallOptionsValue"), _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:=ns, ResponseNamespace:=ns, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function describeSObject(ByVal sObjectType As String) As <System.Xml.Serialization.XmlElementAttribute("result")> DescribeSObjectResult
            ' sObjectType names the object whose fields the DescribeSObjectResult lists.
            Return CType(Me.Invoke("describeSObject", New Object() {sObjectType})(0), DescribeSObjectResult)
        End Function
    End Class

    ''' <summary>
    ''' A record of any object. Its fields other than the Id arrive as elements in Any; an Id sent
    ''' again among the fields lands there too.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:sobject.partner.soap.sforce.com")> _
    Public Class sObject
        ''' <summary>
        ''' Name of the object the record belongs to, which create and update need to have set.
        ''' </summary>
        Public type As String
        ''' <summary>
        ''' Names of the fields to clear on update; IsNullable makes a Nothing entry in the array go
        ''' out as xsi:nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fieldsToNull", IsNullable:=True)> _
        Public fieldsToNull() As String
        ''' <summary>
        ''' With IsNullable an unset Id is written as an xsi:nil element rather than left out, which
        ''' is the form create sends.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Id As String
        ''' <summary>
        ''' XmlAnyElement gathers every child element that no other member maps, so field values are
        ''' read from and written to XmlElements here.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyElementAttribute()> _
        Public Any() As System.Xml.XmlElement
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class QueryResult
        ''' <summary>
        ''' Stays False while more batches wait behind queryLocator.
        ''' </summary>
        Public done As Boolean
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public queryLocator As String
        <System.Xml.Serialization.XmlElementAttribute("records", IsNullable:=True)> _
        Public records() As sObject
        ''' <summary>
        ''' Count of all matching records, which can exceed the length of records when the answer
        ''' comes in batches.
        ''' </summary>
        Public size As Integer
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class SearchResult
        ''' <summary>
        ''' One entry per match; XmlSerializer leaves this Nothing rather than an empty array when
        ''' the reply holds no searchRecords element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("searchRecords")> _
        Public searchRecords() As SearchRecord
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")> _
    Public Class SearchRecord
        Public record As sObject
    End Class
End Namespace
