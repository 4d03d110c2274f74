' Defines the classes that XmlSerializer maps to and from SOAP messages in the partner namespace:
' one SOAP header plus the result and record shapes returned by service calls. Every class exposes
' only public fields, so the serializer reads and writes them directly by name. Results nest one
' another: SearchResult holds SearchRecord entries that each wrap an sObject, and QueryResult
' holds sObject records directly. An sObject carries its type and Id as named elements, while
' child elements not matched to a named member are kept as raw XML.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Sforce30
    
    ''' <summary>
    ''' Deriving from SoapHeader lets a proxy send an instance in the SOAP Header instead of the
    ''' Body. IsNullable false on the root means a Nothing instance is not written as an xsi:nil
    ''' element.
    ''' </summary>
    <System.Xml.Serialization.XmlRootAttribute(Namespace:="urn:partner.soap.sforce.com", IsNullable:=false),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class AssignmentRuleHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' IsNullable true writes Nothing as an element marked xsi:nil rather than omitting it, so
        ''' the receiver sees the field present but empty.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public assignmentRuleId As String
        
        Public useDefaultRule As Boolean
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class GetUserInfoResult
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public currencySymbol As String
        
        Public organizationId As String
        
        Public organizationMultiCurrency As Boolean
        
        Public organizationName As String
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public userDefaultCurrencyIsoCode As String
        
        Public userEmail As String
        
        Public userFullName As String
        
        Public userId As String
        
        Public userLanguage As String
        
        Public userLocale As String
        
        Public userTimeZone As String
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class ResetPasswordResult
        
        Public password As String
    End Class
    
    ''' <summary>
    ''' Has no members, so its serialized form is an empty element and it tells a caller only that
    ''' the call returned.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class SetPasswordResult
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class GetServerTimestampResult
        
        ''' <summary>
        ''' Date maps to an XML date-time value when serialized.
        ''' </summary>
        Public timestamp As Date
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class SearchRecord
        
        Public record As sObject
    End Class
    
    ''' <summary>
    ''' Uses a different namespace from the result wrappers that contain it, so its elements are
    ''' qualified differently from theirs.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:sobject.partner.soap.sforce.com")>  _
    Public Class sObject
        
        Public type As String
        
        ''' <summary>
        ''' Giving the array an element name writes each entry as a repeated sibling element with no
        ''' wrapping element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fieldsToNull", IsNullable:=true)>  _
        Public fieldsToNull() As String
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Id As String
        
        ''' <summary>
        ''' XmlAnyElement collects each child element not matched to type, fieldsToNull or Id.
        ''' Record fields of any shape therefore arrive here as raw XmlElement nodes and must be
        ''' read by element name.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyElementAttribute()>  _
        Public Any() As System.Xml.XmlElement
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class SearchResult
        
        ''' <summary>
        ''' Each entry is a repeated searchRecords element with no wrapper around the array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("searchRecords")>  _
        Public searchRecords() As SearchRecord
        
        Public sforceReserved As String
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class QueryResult
        
        Public done As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public queryLocator As String
        
        ''' <summary>
        ''' Entries appear as repeated records elements. IsNullable lets a Nothing entry be written
        ''' as a nil element instead of being dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("records", IsNullable:=true)>  _
        Public records() As sObject
        
        Public size As Integer
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class GetUpdatedResult
        
        <System.Xml.Serialization.XmlElementAttribute("ids")>  _
        Public ids() As String
        
        Public sforceReserved As String
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class DeletedRecord
        
        Public deletedDate As Date
        
        Public id As String
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class GetDeletedResult
        
        <System.Xml.Serialization.XmlElementAttribute("deletedRecords")>  _
        Public deletedRecords() As DeletedRecord
        
        Public sforceReserved As String
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class LeadConvertResult
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public accountId As String
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public contactId As String
        
        ''' <summary>
        ''' The brackets escape the keyword Error so it can serve as the element type name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("errors", IsNullable:=true)>  _
        Public errors() As [Error]
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public leadId As String
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public opportunityId As String
        
        Public success As Boolean
    End Class
    
End Namespace
