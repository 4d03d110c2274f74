Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Sforce30
    
    ''' <summary>
    ''' SOAP client for the partner API. Each method passes its arguments to Invoke under the
    ''' operation name, which sends them as a document/literal wrapped request in
    ''' urn:partner.soap.sforce.com and posts it to Url. The first element of the returned array is
    ''' cast to the declared result type. A SOAP fault from the server raises SoapException and a
    ''' transport failure raises WebException, so there is never a partial result.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SoapBinding", [Namespace]:="urn:partner.soap.sforce.com")>  _
    Public Class SforceService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Sent as the SOAP header of every call but login; Nothing sends no header.
        ''' </summary>
        Public SessionHeaderValue As SessionHeader
        
        Public Sub New()
            MyBase.New
            ' SforceServiceWrapper copies this into DefaultUrl, so that sForceDT.Login can come
            ' back to it whenever no endpoint is set.
            Me.Url = "https://www.salesforce.com/services/Soap/u/3.0"
        End Sub
        
        ''' <summary>
        ''' This is the only call without a SoapHeaderAttribute, so SessionHeaderValue is not sent
        ''' even when it is set. The session comes from the LoginResult instead.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function login(ByVal username As String, ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute("result")> LoginResult
            ' The array's order follows the parameters. A rejected login comes back as a fault,
            ' which Invoke throws and sForceDT.Login turns into False.
            Dim results() As Object = Me.Invoke("login", New Object() {username, password})
            Return CType(results(0),LoginResult)
        End Function
        
        ''' <summary>
        ''' SoapHeaderAttribute names the SessionHeaderValue field. Its value, as it stands at the
        ''' time of the call, goes in the header of this call and of each call below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function describeSObject(ByVal sObjectType As String) As <System.Xml.Serialization.XmlElementAttribute("result")> DescribeSObjectResult
            Dim results() As Object = Me.Invoke("describeSObject", New Object() {sObjectType})
            Return CType(results(0),DescribeSObjectResult)
        End Function
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function query(ByVal queryString As String) As <System.Xml.Serialization.XmlElementAttribute("result")> QueryResult
            ' Returns the first batch of records. While done is False, queryLocator is handed to
            ' queryMore for the next batch, as SOQL2DataSet loops until done.
            Dim results() As Object = Me.Invoke("query", New Object() {queryString})
            Return CType(results(0),QueryResult)
        End Function
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function queryMore(ByVal queryLocator As String) As <System.Xml.Serialization.XmlElementAttribute("result")> QueryResult
            ' The locator comes from the previous QueryResult. Each call returns the next batch
            ' and its own locator.
            Dim results() As Object = Me.Invoke("queryMore", New Object() {queryLocator})
            Return CType(results(0),QueryResult)
        End Function
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function retrieve(ByVal fieldList As String, ByVal sObjectType As String, <System.Xml.Serialization.XmlElementAttribute("ids")> ByVal ids() As String) As <System.Xml.Serialization.XmlElementAttribute("result", IsNullable:=true)> sObject()
            ' fieldList is one comma-separated string, and ids go as repeated "ids" elements.
            ' Because the result is nullable, a nil element comes back as Nothing, so callers
            ' check each entry.
            Dim results() As Object = Me.Invoke("retrieve", New Object() {fieldList, sObjectType, ids})
            Return CType(results(0),sObject())
        End Function
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function create(<System.Xml.Serialization.XmlElementAttribute("sObjects")> ByVal sObjects() As sObject) As <System.Xml.Serialization.XmlElementAttribute("result")> SaveResult()
            ' Each sObject goes as a repeated "sObjects" element. sForceDT.InsertObject sends one
            ' and reads only sr(0).
            Dim results() As Object = Me.Invoke("create", New Object() {sObjects})
            Return CType(results(0),SaveResult())
        End Function
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function update(<System.Xml.Serialization.XmlElementAttribute("sObjects")> ByVal sObjects() As sObject) As <System.Xml.Serialization.XmlElementAttribute("result")> SaveResult()
            ' Each sObject must carry its Id. sForceDT.UpdateObjectsFromIDs sends them in batches
            ' of globalUpdateMax and counts any result without success as a failure.
            Dim results() As Object = Me.Invoke("update", New Object() {sObjects})
            Return CType(results(0),SaveResult())
        End Function
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function delete(<System.Xml.Serialization.XmlElementAttribute("ids")> ByVal ids() As String) As <System.Xml.Serialization.XmlElementAttribute("result")> DeleteResult()
            ' sForceDT.DeleteObjects sends a single id and reads dr(0).success.
            Dim results() As Object = Me.Invoke("delete", New Object() {ids})
            Return CType(results(0),DeleteResult())
        End Function
    End Class
    
    ''' <summary>
    ''' After login, serverUrl becomes the Url for every later call, and sessionId goes into a new
    ''' SessionHeader.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class LoginResult
        
        Public serverUrl As String
        
        Public sessionId As String
        
        Public userId As String
    End Class
    
    ''' <summary>
    ''' It derives from SoapHeader so that the client can send it in the SOAP header. The XmlRoot
    ''' puts it in the partner namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlRootAttribute(Namespace:="urn:partner.soap.sforce.com", IsNullable:=false),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class SessionHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        Public sessionId As String
    End Class
    
    ''' <summary>
    ''' Only these elements are read. XmlSerializer skips any other element in the response rather
    ''' than failing.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class DescribeSObjectResult
        
        Public createable As Boolean
        
        Public deletable As Boolean
        
        Public name As String
        
        Public queryable As Boolean
        
        Public updateable As Boolean
    End Class
    
    ''' <summary>
    ''' When success is False, errors gives the reasons. id is nullable, so it can come back as
    ''' Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class SaveResult
        
        <System.Xml.Serialization.XmlElementAttribute("errors", IsNullable:=true)>  _
        Public errors() As [Error]
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public id As String
        
        Public success As Boolean
    End Class
    
    ''' <summary>
    ''' Same shape as SaveResult: one per id sent, with errors filled in when success is False.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class DeleteResult
        
        <System.Xml.Serialization.XmlElementAttribute("errors", IsNullable:=true)>  _
        Public errors() As [Error]
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public id As String
        
        Public success As Boolean
    End Class
    
    ''' <summary>
    ''' The brackets are needed because Error is a Visual Basic keyword. fields names the fields
    ''' involved, and statusCode stays a plain string.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:partner.soap.sforce.com")>  _
    Public Class [Error]
        
        <System.Xml.Serialization.XmlElementAttribute("fields", IsNullable:=true)>  _
        Public fields() As String
        
        Public message As String
        
        Public statusCode As String
    End Class
    
End Namespace
