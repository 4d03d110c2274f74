Imports System.IO
Imports System.Collections.Generic
Imports System.Xml
Imports System.Text.RegularExpressions
''' <summary>
''' Login and record changes on the org, all through globalSForce.
''' </summary>
Public Class sForceDT

    Private Const sObjectNS As String = "urn:sobject.partner.soap.sforce.com"

    ''' <summary>
    ''' Logs in at globalEndpointURL (else the service's default) and points globalSForce at the
    ''' org with the new session. Any failure returns False.
    ''' </summary>
    Public Function Login(ByVal userName As String, ByVal password As String) As Boolean
        Try
            globalSForce.Url = globalSForce.DefaultUrl
            If globalEndpointURL IsNot Nothing AndAlso globalEndpointURL.Trim <> "" Then globalSForce.Url = globalEndpointURL.Trim
            globalSForce.SessionHeaderValue = Nothing

            Dim lr As Sforce30.LoginResult = globalSForce.login(userName, password)
            globalSForce.Url = lr.serverUrl
            globalSForce.SessionHeaderValue = New Sforce30.SessionHeader
            globalSForce.SessionHeaderValue.sessionId = lr.sessionId
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates a Document in the folder from the file's bytes. Returns its Id, or "" on failure.
    ''' </summary>
    Public Function loadDocument(ByVal folderID As String, ByVal filePath As String, ByVal fileName As String, ByVal extension As String) As String
        Try
            Dim docType As String = ""
            If extension IsNot Nothing Then docType = extension.TrimStart("."c)
            Dim fields As String() = {"Name", "FolderId", "Body", "Type"}
            Dim vals As String() = {fileName, folderID, Convert.ToBase64String(File.ReadAllBytes(filePath)), docType}
            Return InsertObject("Document", fields, vals, Nothing)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Creates one record with the fields set. Returns its Id, or "" on failure.
    ''' </summary>
    Public Function InsertObject(ByVal type As String, ByVal fields() As String, ByVal values() As String, ByVal last As Object) As String
        Try
            Dim sr As Sforce30.SaveResult() = globalSForce.create(New Sforce30.sObject() {newSObject(type, Nothing, fields, values)})
            If sr(0).success Then Return sr(0).id
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Sets the fields on each record, globalUpdateMax a call. True when all succeed.
    ''' </summary>
    Public Function UpdateObjectsFromIDs(ByVal type As String, ByVal ids() As String, ByVal fields() As String, ByVal values() As String, ByVal last As Object) As Boolean
        Try
            Dim allDone As Boolean = True
            For start As Integer = 0 To ids.Length - 1 Step globalUpdateMax
                Dim batch As New List(Of Sforce30.sObject)
                For i As Integer = start To Math.Min(start + globalUpdateMax, ids.Length) - 1
                    batch.Add(newSObject(type, ids(i), fields, values))
                Next
                For Each sr As Sforce30.SaveResult In globalSForce.update(batch.ToArray)
                    If Not sr.success Then allDone = False
                Next
            Next
            Return allDone
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes one record. True when the server reports success.
    ''' </summary>
    Public Function DeleteObjects(ByVal id As String) As Boolean
        Try
            Dim dr As Sforce30.DeleteResult() = globalSForce.delete(New String() {id})
            Return dr(0).success
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' Field values go as elements in the sobject namespace; an empty value is left out, and on an
    ' update it is named in fieldsToNull, so the field is cleared.
    Private Function newSObject(ByVal type As String, ByVal id As String, ByVal fields() As String, ByVal values() As String) As Sforce30.sObject
        Dim doc As New XmlDocument
        Dim so As New Sforce30.sObject
        Dim elements As New List(Of XmlElement)
        Dim nulls As New List(Of String)
        so.type = type
        so.Id = id
        For i As Integer = 0 To fields.Length - 1
            If values(i) Is Nothing OrElse values(i).Length = 0 Then
                If id IsNot Nothing Then nulls.Add(fields(i))
                Continue For
            End If
            Dim el As XmlElement = doc.CreateElement(fields(i), sObjectNS)
            el.InnerText = values(i)
            elements.Add(el)
        Next
        so.Any = elements.ToArray
        so.fieldsToNull = nulls.ToArray
        Return so
    End Function
End Class

Public Module sForceData

    ''' <summary>
    ''' Fills a table named after the queried object, a column for each selected field and Id,
    ''' a row for each record; with no rows the table still gets its columns.
    ''' </summary>
    Public Sub SOQL2DataSet(ByVal dataSet As DataSet, ByVal soql As String)
        Dim m As Match = Regex.Match(soql, "^\s*select\s+(.+?)\s+from\s+([\w.]+)", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Dim qr As Sforce30.QueryResult = globalSForce.query(soql)

        Dim tableName As String = ""
        If qr.records IsNot Nothing AndAlso qr.records.Length > 0 AndAlso qr.records(0) IsNot Nothing Then tableName = qr.records(0).type
        If String.IsNullOrEmpty(tableName) AndAlso m.Success Then
            tableName = m.Groups(2).Value.Substring(0, 1).ToUpper & m.Groups(2).Value.Substring(1)
        End If
        If Not dataSet.Tables.Contains(tableName) Then dataSet.Tables.Add(tableName)
        Dim table As DataTable = dataSet.Tables(tableName)

        If Not table.Columns.Contains("Id") Then table.Columns.Add("Id")
        If m.Success Then
            For Each f As String In m.Groups(1).Value.Split(","c)
                If f.Trim.Length > 0 AndAlso Not table.Columns.Contains(f.Trim) Then table.Columns.Add(f.Trim)
            Next
        End If

        Do
            If qr.records IsNot Nothing Then
                For Each so As Sforce30.sObject In qr.records
                    If so Is Nothing Then Continue For
                    Dim row As DataRow = table.NewRow
                    If so.Id IsNot Nothing Then row("Id") = so.Id
                    If so.Any IsNot Nothing Then
                        For Each x As XmlElement In so.Any
                            If Not table.Columns.Contains(x.LocalName) Then table.Columns.Add(x.LocalName)
                            If x.GetAttribute("nil", "http://www.w3.org/2001/XMLSchema-instance") <> "true" Then row(x.LocalName) = x.InnerText
                        Next
                    End If
                    table.Rows.Add(row)
                Next
            End If
            If qr.done OrElse String.IsNullOrEmpty(qr.queryLocator) Then Exit Do
            qr = globalSForce.queryMore(qr.queryLocator)
        Loop
    End Sub

    ''' <summary>
    ''' Writes the decoded bytes to the file; Nothing writes an empty file.
    ''' </summary>
    Public Sub base64ToFile(ByVal base64 As String, ByVal path As String)
        If base64 Is Nothing Then base64 = ""
        File.WriteAllBytes(path, Convert.FromBase64String(base64))
    End Sub
End Module
