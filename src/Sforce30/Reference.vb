' Declares enumerations that XmlSerializer maps to and from simple types in the
' urn:partner.soap.sforce.com namespace, so SOAP messages can carry status codes, field kinds,
' layout item kinds and SOAP type names as typed values. Each enum stands alone and shares no
' state with the others. The XmlType attribute on each one supplies the namespace. Member names,
' or XmlEnum overrides where present, supply the exact text written to and read from XML, so
' renaming a member changes the wire format.
Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Sforce30

    ''' <summary>
    ''' Codes a failed operation can report. XmlSerializer writes each member by its name, so the
    ''' spelling must match the text the service sends character for character, and reading a code
    ''' with no matching member here makes deserialization throw. Numeric values follow declaration
    ''' order from 0, so a StatusCode field that was never assigned reads as ASSIGNEE_TYPE_REQUIRED.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Enum StatusCode

        '''<remarks/>
        ASSIGNEE_TYPE_REQUIRED

        '''<remarks/>
        BAD_CUSTOM_ENTITY_PARENT_DOMAIN

        '''<remarks/>
        CANNOT_CASCADE_PRODUCT_ACTIVE

        '''<remarks/>
        CANNOT_DEACTIVATE_DIVISION

        '''<remarks/>
        CANNOT_INSERT_UPDATE_ACTIVATE_ENTITY

        '''<remarks/>
        CANNOT_REPARENT_RECORD

        '''<remarks/>
        CANNOT_RESOLVE_NAME

        '''<remarks/>
        CANNOT_UPDATE_CONVERTED_LEAD

        '''<remarks/>
        CANT_DISABLE_CORP_CURRENCY

        '''<remarks/>
        CANT_UNSET_CORP_CURRENCY

        '''<remarks/>
        CHILD_SHARE_FAILS_PARENT

        '''<remarks/>
        CIRCULAR_DEPENDENCY

        '''<remarks/>
        CUSTOM_ENTITY_OR_FIELD_LIMIT

        '''<remarks/>
        CUSTOM_FIELD_INDEX_LIMIT_EXCEEDED

        '''<remarks/>
        CUSTOM_INDEX_EXISTS

        '''<remarks/>
        DELETE_FAILED

        '''<remarks/>
        DELETE_REQUIRED_ON_CASCADE

        '''<remarks/>
        DEPENDENCY_EXISTS

        '''<remarks/>
        DUPLICATE_CASE_SOLUTION

        '''<remarks/>
        DUPLICATE_CUSTOM_TAB_MOTIF

        '''<remarks/>
        DUPLICATE_DEVELOPER_NAME

        '''<remarks/>
        DUPLICATE_MASTER_LABEL

        '''<remarks/>
        DUPLICATE_USERNAME

        '''<remarks/>
        DUPLICATE_VALUE

        '''<remarks/>
        ENTITY_FAILED_IFLASTMODIFIED_ON_UPDATE

        '''<remarks/>
        ENTITY_IS_ARCHIVED

        '''<remarks/>
        ENTITY_IS_DELETED

        '''<remarks/>
        ENTITY_IS_LOCKED

        '''<remarks/>
        FAILED_ACTIVATION

        '''<remarks/>
        FIELD_INTEGRITY_EXCEPTION

        '''<remarks/>
        INACTIVE_OWNER_OR_USER

        '''<remarks/>
        INSUFFICIENT_ACCESS_ON_CROSS_REFERENCE_ENTITY

        '''<remarks/>
        INSUFFICIENT_ACCESS_OR_READONLY

        '''<remarks/>
        INVALID_ACCESS_LEVEL

        '''<remarks/>
        INVALID_ARGUMENT_TYPE

        '''<remarks/>
        INVALID_ASSIGNEE_TYPE

        '''<remarks/>
        INVALID_ASSIGNMENT_RULE

        '''<remarks/>
        INVALID_BATCH_OPERATION

        '''<remarks/>
        INVALID_CREDIT_CARD_INFO

        '''<remarks/>
        INVALID_CROSS_REFERENCE_KEY

        '''<remarks/>
        INVALID_CROSS_REFERENCE_TYPE_FOR_FIELD

        '''<remarks/>
        INVALID_CURRENCY_ISO

        '''<remarks/>
        INVALID_EMAIL_ADDRESS

        '''<remarks/>
        INVALID_EMPTY_KEY_OWNER

        '''<remarks/>
        INVALID_FIELD

        '''<remarks/>
        INVALID_FIELD_FOR_INSERT_UPDATE

        '''<remarks/>
        INVALID_FILTER_ACTION

        '''<remarks/>
        INVALID_ID_FIELD

        '''<remarks/>
        INVALID_LINEITEM_CLONE_STATE

        '''<remarks/>
        INVALID_OPERATOR

        '''<remarks/>
        INVALID_OR_NULL_FOR_RESTRICTED_PICKLIST

        '''<remarks/>
        INVALID_STATUS

        '''<remarks/>
        INVALID_TYPE

        '''<remarks/>
        INVALID_TYPE_FOR_OPERATION

        '''<remarks/>
        INVALID_TYPE_ON_FIELD_IN_RECORD

        '''<remarks/>
        LAST_MODIFIED_SINCE_TOO_OLD

        '''<remarks/>
        LICENSE_LIMIT_EXCEEDED

        '''<remarks/>
        MALFORMED_ID

        '''<remarks/>
        MAXIMUM_CCEMAILS_EXCEEDED

        '''<remarks/>
        MAXIMUM_DASHBOARD_COMPONENTS_EXCEEDED

        '''<remarks/>
        MAXIMUM_SIZE_OF_ATTACHMENT

        '''<remarks/>
        MAXIMUM_SIZE_OF_DOCUMENT

        '''<remarks/>
        MAX_ACTIONS_PER_RULE_EXCEEDED

        '''<remarks/>
        MAX_ACTIVE_RULES_EXCEEDED

        '''<remarks/>
        MAX_TASK_DESCRIPTION_EXCEEEDED

        '''<remarks/>
        MISSING_ARGUMENT

        '''<remarks/>
        NONUNIQUE_SHIPPING_ADDRESS

        '''<remarks/>
        NUMBER_OUTSIDE_VALID_RANGE

        '''<remarks/>
        PRIVATE_CONTACT_ON_ASSET

        '''<remarks/>
        REQUIRED_FIELD_MISSING

        '''<remarks/>
        SHARE_NEEDED_FOR_CHILD_OWNER

        '''<remarks/>
        STANDARD_PRICE_NOT_DEFINED

        '''<remarks/>
        STORAGE_LIMIT_EXCEEDED

        '''<remarks/>
        TEXT_DATA_OUTSIDE_SUPPORTED_CHARSET

        '''<remarks/>
        TOO_MANY_ENUM_VALUE

        '''<remarks/>
        TRANSFER_REQUIRES_READ

        '''<remarks/>
        UNKNOWN_EXCEPTION

        '''<remarks/>
        UNSPECIFIED_EMAIL_ADDRESS
    End Enum

    ''' <summary>
    ''' Kinds of field value. The brackets around string, boolean, double and date only escape
    ''' Visual Basic keywords, and the serialized text is still the bare name, so [date] is written
    ''' as date. Declaration order sets the integer values, which makes string equal to 0 and the
    ''' value an unassigned fieldType holds. Inserting a member shifts the numbers of later members
    ''' but leaves their XML text unchanged.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Enum fieldType

        '''<remarks/>
        [string]

        '''<remarks/>
        picklist

        '''<remarks/>
        multipicklist

        '''<remarks/>
        combobox

        '''<remarks/>
        reference

        '''<remarks/>
        base64

        '''<remarks/>
        [boolean]

        '''<remarks/>
        currency

        '''<remarks/>
        textarea

        '''<remarks/>
        int

        '''<remarks/>
        [double]

        '''<remarks/>
        percent

        '''<remarks/>
        phone

        '''<remarks/>
        id

        '''<remarks/>
        [date]

        '''<remarks/>
        datetime

        '''<remarks/>
        url

        '''<remarks/>
        email
    End Enum

    ''' <summary>
    ''' Item kinds in a layout. They are serialized as Field or Separator with case kept, and any
    ''' other text fails to deserialize. Field is 0 and so is the default value.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Enum layoutComponentType

        '''<remarks/>
        Field

        '''<remarks/>
        Separator
    End Enum

    ''' <summary>
    ''' SOAP type names. XmlEnum gives each member the prefixed text used in XML, because a colon
    ''' cannot appear in a Visual Basic identifier. For example, xsddateTime is written and matched
    ''' as xsd:dateTime. The prefix is part of the literal string, so an incoming value that uses
    ''' another prefix for the same namespace does not map to any member.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Enum soapType

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("tns:ID")> _
        tnsID

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("xsd:base64Binary")> _
        xsdbase64Binary

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("xsd:boolean")> _
        xsdboolean

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("xsd:double")> _
        xsddouble

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("xsd:int")> _
        xsdint

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("xsd:string")> _
        xsdstring

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("xsd:date")> _
        xsddate

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("xsd:dateTime")> _
        xsddateTime
    End Enum
End Namespace
