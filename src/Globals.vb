' Holds state shared across the program: one Salesforce service wrapper, login flags, batch sizes,
' proxy settings, a shared document DataSet and folder/document permission flags. getGlobals
' describes Folder and Document through the shared wrapper and copies their updateable and
' createable results into the three permission fields.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System.Data
Imports System
Imports System.Net

Friend Module Globals

    Friend globalSForce As New SforceServiceWrapper
    Friend globalIsLogin As Boolean = False
    Friend globalFileName As String
    Friend globalUpdateMax As Int32 = 100
    Friend badFields As String() = {"UserPermissionsMarketingUser", "UserPermissionsOfflineUser", "UserPermissionsWirelessUser"}
    Friend globalRetrieveMax As Int32 = 1000

    Friend globOrgID As String = ""
    ''' <summary>
    ''' Folder gives both edit and create rights from one describe call; Document gives only its
    ''' createable flag.
    ''' </summary>
    Public Sub getGlobals()
        Dim objDescribeResult As Sforce30.DescribeSObjectResult = globalSForce.describeSObject("Folder")
        globalEditFolder = objDescribeResult.updateable
        globalNewFolder = objDescribeResult.createable

        objDescribeResult = globalSForce.describeSObject("Document")
        globalNewDocument = objDescribeResult.createable
    End Sub
    Friend globalNumLogins As Long

    'proxy Data
    Friend globalUseProxy As Boolean
    Friend globalProxyServer As String
    Friend globalProxyPort As Integer
    Friend globalIWebProxy As IWebProxy
    Friend globalProxyUserName As String
    Friend globalProxyPassword As String
    Friend globalProxyDomain As String
    Friend globalShowHelp As Boolean = True
    Friend globalVersion As String = "1.0"

    'for all Files to Be Sent
    Friend globalEndpointURL As String = ""

    Friend globalDocDataSet As New DataSet
    ''' <summary>
    ''' These stay False until getGlobals sets them, so folder and document actions start
    ''' disallowed.
    ''' </summary>
    Friend globalEditFolder As Boolean = False
    Friend globalNewFolder As Boolean = False
    Friend globalNewDocument As Boolean = False
End Module
