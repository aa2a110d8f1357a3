Imports System.Reflection
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ListingTests
    <Fact>
    Public Sub TraverseSOMListsElementsWithLevelParentTypeAndDocumentation()
        Dim rows = List()
        ' Rows come depth first in schema order, so each element is followed by its own children.
        Assert.Equal({"order", "id", "item", "qty", "pair", "pay", "cash", "card"}, rows.Select(Function(n) n.Name))
        Dim order = rows(0)
        Assert.Equal({"0", "2", "root", "Sequence", "A;B"}, {order.Level, order.LineNumber, order.Parent, order.Type, order.Docu})
        Dim qty = rows(3)
        ' Level is the depth written after one leading space per level, so depth 2 gives "  2". An
        ' element without annotation has empty Docu.
        Assert.Equal({"  2", "7", "item", "Int32", ""}, {qty.Level, qty.LineNumber, qty.Parent, qty.Type, qty.Docu})
    End Sub

    <Fact>
    Public Sub OccurrenceFollowsMinAndMaxOccurs()
        ' Traced from Schema: qty 0..5 gives "0..n", id with the defaults 1..1 gives "1", item
        ' 1..unbounded gives "1..n", and pair 2..2 gives "-".
        Dim occur = List().ToDictionary(Function(n) n.Name, Function(n) n.Occur)
        Assert.Equal("0..n", occur("qty"))
        Assert.Equal("1", occur("id"))
        Assert.Equal("1..n", occur("item"))
        Assert.Equal("-", occur("pair"))
    End Sub

    <Fact>
    Public Sub ChoiceElementsAreListedBelowTheirElement()
        Dim rows = List()
        ' pay itself is a level 1 row, and the members of its choice follow it one level deeper
        ' with pay as their parent.
        Assert.Equal({" 1", "pay"}, {rows(5).Level, rows(5).Name})
        Assert.Equal({"  2", "pay", "cash"}, {rows(6).Level, rows(6).Parent, rows(6).Name})
        Assert.Equal({"  2", "pay", "card"}, {rows(7).Level, rows(7).Parent, rows(7).Name})
    End Sub

    <Fact>
    Public Sub ReferencedElementThatContainsItselfIsListedByNameOnce()
        ' tree holds an optional ref to itself. Only two rows are expected, so the reference is
        ' listed once by name and not followed again.
        Dim rows = List(Write("tree.xsd", "<xs:schema xmlns:xs=""http://www.w3.org/2001/XMLSchema""><xs:element name=""tree""><xs:complexType><xs:sequence>" &
            "<xs:element ref=""tree"" minOccurs=""0""/></xs:sequence></xs:complexType></xs:element></xs:schema>"))
        Assert.Equal({"root", "tree"}, rows.Select(Function(n) n.Parent))
        Assert.Equal({"tree", "tree"}, rows.Select(Function(n) n.Name))
    End Sub

    <Fact>
    Public Sub GridShowsTheRowsOfASecondSchema()
        ' The shared DirectCall setting is fixed here so that a value left by another test cannot
        ' change how ProcessXSD runs.
        Global.WindowsApplication1.My.MySettings.Default.DirectCall = False
        ' fileXSD and ProcessXSD are not public, so they are reached through reflection.
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
        Using wnd As New Form1
            ' The one-element schema is processed first, then order.xsd, in the same window.
            For Each xsd In {Write("small.xsd", "<xs:schema xmlns:xs=""http://www.w3.org/2001/XMLSchema""><xs:element name=""a""/></xs:schema>"), SchemaPath}
                GetType(Form1).GetField("fileXSD", flags).SetValue(wnd, xsd)
                GetType(Form1).GetMethod("ProcessXSD", flags).Invoke(wnd, Nothing)
            Next
            ' Eight is the node count of order.xsd alone, so no row from small.xsd remains in the
            ' grid.
            Assert.Equal(8, wnd.DataGridView1.Rows.Count)
        End Using
    End Sub
End Class
