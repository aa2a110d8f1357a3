Imports System.IO

''' <summary>The small schema and documents that the tests write, one element a line.</summary>
Module TestFiles
    ''' <summary>
    ''' Each element stands on its own line because the tests expect these line numbers: order 2, id
    ''' 5, item 6, qty 7, pair 8, pay 10, cash 11, card 12.
    ''' </summary>
    Public Const Schema As String = "<xs:schema xmlns:xs=""http://www.w3.org/2001/XMLSchema"">
<xs:element name=""order"">
<xs:annotation><xs:documentation>A</xs:documentation><xs:documentation>B</xs:documentation></xs:annotation>
<xs:complexType><xs:sequence>
<xs:element name=""id"" type=""xs:int""/>
<xs:element name=""item"" maxOccurs=""unbounded""><xs:complexType><xs:sequence>
<xs:element name=""qty"" type=""xs:int"" minOccurs=""0"" maxOccurs=""5""/>
<xs:element name=""pair"" type=""xs:string"" minOccurs=""2"" maxOccurs=""2""/>
</xs:sequence></xs:complexType></xs:element>
<xs:element name=""pay""><xs:complexType><xs:choice>
<xs:element name=""cash"" type=""xs:string""/>
<xs:element name=""card"" type=""xs:string""/>
</xs:choice></xs:complexType></xs:element>
</xs:sequence></xs:complexType>
</xs:element>
</xs:schema>"

    ''' <summary>
    ''' Written once, when the module is first used, and then shared by every test.
    ''' </summary>
    Public ReadOnly SchemaPath As String = Write("order.xsd", Schema)

    Public Function Order(ByVal id As String) As String
        ' pair appears twice to meet its minOccurs of 2. Any integer id gives a valid document,
        ' and a non-integer such as "x" makes id invalid.
        Return "<order><id>" & id & "</id><item><pair>a</pair><pair>b</pair></item><pay><cash>c</cash></pay></order>"
    End Function

    Public Function Write(ByVal name As String, ByVal text As String) As String
        ' All files go into one folder under the temp path, and a file with the same name is
        ' overwritten.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "xsd_view_tests", name)
        Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        File.WriteAllText(path, text)
        Return path
    End Function

    ''' <summary>
    ''' A Form1 is made only to call TraverseSOM and is disposed afterwards. Nothing selects the
    ''' shared order schema.
    ''' </summary>
    Public Function List(Optional ByVal xsd As String = Nothing) As List(Of Nodes)
        Dim rows As New List(Of Nodes)
        Using wnd As New Form1
            wnd.TraverseSOM(If(xsd, SchemaPath), rows)
        End Using
        Return rows
    End Function
End Module
