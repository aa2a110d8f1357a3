Imports System.Xml
Imports System.Xml.Schema
Imports Xunit

Public Class ValidationTests
    <Fact>
    Public Sub ValidateXMLReportsOnlyTheCurrentFilesErrors()
        Dim valid = Write("valid.xml", Order("1"))
        ' ValidateXML returns the result and leaves the error text in the shared
        ' Xvalidationerrors.
        Assert.True(ValidateXML(valid, SchemaPath))
        Assert.False(ValidateXML(Write("invalid.xml", Order("x")), SchemaPath))
        Assert.Contains("'id'", Xvalidationerrors)
        Assert.True(ValidateXML(valid, SchemaPath))
        ' The earlier invalid file's errors are gone after a valid run, so each call resets the
        ' text.
        Assert.Equal("", Xvalidationerrors)
    End Sub

    <Fact>
    Public Sub ValidateXMLReturnsTheExceptionTextForAMissingFile()
        Dim missing = SchemaPath & ".missing.xml"
        ' A missing file gives False, and Xvalidationerrors holds the exception message, which
        ' names the path.
        Assert.False(ValidateXML(missing, SchemaPath))
        Assert.Contains("missing.xml", Xvalidationerrors)
    End Sub

    <Fact>
    Public Sub ErrorBuilderNumbersErrorsAndLeavesOutWarnings()
        Dim schemas As New XmlSchemaSet
        ' An empty namespace matches Schema, which declares no target namespace.
        schemas.Add("", SchemaPath)
        Dim warnings = 0
        Dim validate = Function(xml As String)
                           Dim builder As New XmlValidationErrorBuilder
                           Dim settings As New XmlReaderSettings With {.ValidationType = ValidationType.Schema, .Schemas = schemas}
                           ' Warnings are switched on so the test can show that the builder leaves
                           ' them out.
                           settings.ValidationFlags = settings.ValidationFlags Or XmlSchemaValidationFlags.ReportValidationWarnings
                           AddHandler settings.ValidationEventHandler, AddressOf builder.ValidationEventHandler
                           ' A second handler counts warnings on its own, apart from the builder.
                           AddHandler settings.ValidationEventHandler, Sub(s, e) If e.Severity = XmlSeverityType.Warning Then warnings += 1
                           Using reader = XmlReader.Create(New IO.StringReader(xml), settings)
                               While reader.Read() : End While
                           End Using
                           Return builder.GetErrors()
                       End Function
        ' An element in an unknown namespace raises only warnings, so the builder has no errors
        ' and returns Nothing.
        Assert.Null(validate("<x:other xmlns:x=""urn:other""/>"))
        Assert.True(warnings > 0)
        ' qty gets the non-integer "y" and id gets "x", which makes two errors, with id reported
        ' first.
        Dim lines = validate(Order("x").Replace("<pair>a</pair>", "<qty>y</qty><pair>a</pair>")).Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
        ' The header states the count. Each following line starts with its number, counting from 1
        ' in the order reported.
        Assert.Equal("The following 2 error(s) were found while validating the XML document against the XSD:", lines(0))
        Assert.StartsWith("1 ", lines(1))
        Assert.Contains("'id'", lines(1))
        Assert.StartsWith("2 ", lines(2))
        Assert.Contains("'qty'", lines(2))
        ' The header plus one line for each of the two errors, and no line for any warning.
        Assert.Equal(3, lines.Length)
    End Sub
End Class
