Imports System.IO
Imports Xunit

Public Class ExportTests
    <Fact>
    Public Sub GenerateExcelPrintsOverviewWithShadedSequencesAndGroupedRows()
        Dim settings = Global.WindowsApplication1.My.MySettings.Default
        ' Grouping on makes the export group child rows, which shows as outline level 1 in the
        ' printed rows.
        settings.Foreground = False
        settings.Grouping = True
        ' Making the workbook visible prints every open workbook to standard output, so the
        ' console is captured for the duration of the export.
        Dim out As New StringWriter, console = System.Console.Out
        System.Console.SetOut(out)
        Try
            Call New ExcelExport(List()).generateExcel("order.xsd")
        Finally
            ' Restored in Finally so that a failing export does not leave other tests writing into
            ' this buffer.
            System.Console.SetOut(console)
        End Try
        Dim text = out.ToString()
        ' The document properties come first in the output and are skipped here. The overview
        ' sheet was added in front of the workbook's first sheet, so it prints before "Sheet
        ' Sheet1".
        Dim overview = text.Substring(text.IndexOf("Sheet Overview"))
        ' Row 1 holds the source file in column 3, and row 2 holds the headers. Each node then
        ' gets one row. Sequence rows get a fill and stay at level 0, while their children are
        ' grouped to level 1. The choice element "pay" gets no fill and shows its schema object's
        ' type name. The Level column keeps the leading spaces from the listing.
        Assert.Equal({"Sheet Overview",
            "Row 1 level 0:" & vbTab & "Source:" & vbTab & vbTab & "order.xsd",
            "Row 2 level 0:" & vbTab & "LineNumber" & vbTab & "Level" & vbTab & "Parent" & vbTab & "Name" & vbTab & "Occurance" & vbTab & "Docu" & vbTab & "Type",
            "Row 3 level 0 fill 13882323:" & vbTab & "2" & vbTab & "0" & vbTab & "root" & vbTab & "order" & vbTab & "1" & vbTab & "A;B" & vbTab & "Sequence",
            "Row 4 level 1:" & vbTab & "5" & vbTab & " 1" & vbTab & "order" & vbTab & "id" & vbTab & "1" & vbTab & vbTab & "Int32",
            "Row 5 level 0 fill 13882323:" & vbTab & "6" & vbTab & " 1" & vbTab & "order" & vbTab & "item" & vbTab & "1..n" & vbTab & vbTab & "Sequence",
            "Row 6 level 1:" & vbTab & "7" & vbTab & "  2" & vbTab & "item" & vbTab & "qty" & vbTab & "0..n" & vbTab & vbTab & "Int32",
            "Row 7 level 1:" & vbTab & "8" & vbTab & "  2" & vbTab & "item" & vbTab & "pair" & vbTab & "-" & vbTab & vbTab & "String",
            "Row 8 level 0:" & vbTab & "10" & vbTab & " 1" & vbTab & "order" & vbTab & "pay" & vbTab & "1" & vbTab & vbTab & "System.Xml.Schema.XmlSchemaChoice",
            "Row 9 level 1:" & vbTab & "11" & vbTab & "  2" & vbTab & "pay" & vbTab & "cash" & vbTab & "1" & vbTab & vbTab & "String",
            "Row 10 level 1:" & vbTab & "12" & vbTab & "  2" & vbTab & "pay" & vbTab & "card" & vbTab & "1" & vbTab & vbTab & "String",
            "Sheet Sheet1"}, overview.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries))
        ' Only the start of Subject is compared, since the text after "at " is not fixed here.
        Assert.StartsWith("Title: xsd2xls" & Environment.NewLine & "Subject: Created from order.xsd at ", text)
    End Sub
End Class
