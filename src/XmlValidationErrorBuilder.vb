Imports System.Text
Imports System.Xml.Schema

''' <summary>
''' Collects only messages of Error severity from schema validation; warnings are dropped. Attach
''' ValidationEventHandler as the handler of the validating reader or schema set.
''' </summary>
Public Class XmlValidationErrorBuilder
        Private _errors As New List(Of ValidationEventArgs)()

        Public Sub ValidationEventHandler(ByVal sender As Object, ByVal args As ValidationEventArgs)
            If args.Severity = XmlSeverityType.Error Then
                _errors.Add(args)
            End If
        End Sub

        ''' <summary>
        ''' Returns Nothing when no error was collected. Otherwise it returns a header with the
        ''' count and then one line per error, numbered from 1, in the order they were raised.
        ''' </summary>
        Public Function GetErrors() As String
            'If you use this, make sure to set this variable to nothing when switching XML/XSD files,
            'so that errors are only shown when relevant/appropriate
            If _errors.Count Then

                Dim sb As New StringBuilder()
                sb.Append("The following ")
                sb.Append(_errors.Count.ToString())
                sb.AppendLine(" error(s) were found while validating the XML document against the XSD:")
                Dim i As Integer = 1

                For Each currentError As ValidationEventArgs In _errors
                    sb.Append(i)
                    sb.Append(" ")
                    sb.AppendLine(currentError.Message)
                    i += 1
                Next

                Return sb.ToString()
            Else
                Return Nothing
            End If
        End Function
    End Class
