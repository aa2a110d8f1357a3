Imports System.Xml
Imports System.Xml.Schema

Module Module1

    Public Property Xvalidationerrors As String
    Private document As XmlDocument
    Public Function LoadValidatedXmlDocument(strXML As String, xsdPath As String) As XmlDocument
        If ValidateXML(strXML, xsdPath) = True Then
            Dim i = countnodes(document.ChildNodes)
            MsgBox("XML file " & strXML & vbNewLine & "with " & i & " nodes checked OK" & vbNewLine & "against " & xsdPath)
        Else
            MsgBox("Failed: " + Xvalidationerrors)
        End If
        Return document
    End Function

    Public Function ValidateXML(strXML As String, xsdPath As String) As Boolean
        Dim reader As XmlReader = Nothing
        Try
            ' Messages of an earlier check are dropped, so only this document's errors count.
            Xvalidationerrors = ""
            reader = XmlReader.Create(xsdPath)
            document = New XmlDocument
            ' External DTDs and entities are not fetched while loading.
            document.XmlResolver = Nothing
            document.Load(strXML)
            document.Schemas.Add("", reader)
            document.Validate(AddressOf ValidationEventHandler)
            ' Validate reports problems through the handler instead of throwing, so empty error
            ' text means the document passed.
            If Xvalidationerrors = "" Then
                Return True
            Else
                Return False
            End If
        Catch e As Exception
            ' Load or schema failures replace any collected messages with the exception text.
            Xvalidationerrors = e.Message
            Return False
        Finally
            ' The schema file is released whether or not the check passed.
            If Not reader Is Nothing Then reader.Close()
        End Try
    End Function
    'check whether there are errors
    Public Sub ValidationEventHandler(ByVal sender As Object, ByVal e As ValidationEventArgs)
        Xvalidationerrors = Xvalidationerrors & e.Message & System.Environment.NewLine
    End Sub
    ''' <summary>
    ''' Counts the nodes in the list and below them, so a root with two leaf children gives 3.
    ''' </summary>
    Private Function countnodes(childs As XmlNodeList) As Integer
        Dim ni = 0
        For Each child As XmlNode In childs
            ni = ni + 1 + countnodes(child.ChildNodes())
        Next
        Return ni
    End Function
End Module
