' Reads an XSD file, compiles it and flattens its element tree into a list of Nodes rows that fill
' the grid and can be exported through ExcelExport. Choosing a schema with the button, or passing
' it as the first command-line argument, runs ProcessXSD, which clears DestNodes and calls
' TraverseSOM. TraverseSOM starts ProcessElement at level 0 for each global element, and
' ProcessElement, ProcessSchemaObject, ProcessSequence and ProcessItemCollection then recurse
' through content particles, adding each parent row before its children's rows. DestNodes and
' TypesInWalk are form-wide state shared by that recursion. Once a schema has been processed,
' Button2 lets an XML file be loaded against it.
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema

Public Class Form1

    Dim fileXSD As String
    Dim fileXML As String
    ''' <summary>
    ''' Rows produced by the last schema walk; the grid binds to this list and both export paths
    ''' hand it to ExcelExport.
    ''' </summary>
    Dim DestNodes As New List(Of Nodes)
    ' The complex types whose children are being walked, from the global element down.
    Dim TypesInWalk As New List(Of XmlSchemaComplexType)
    ''' <summary>
    ''' Threshold for Log: messages reach the console only when this exceeds 4, and Form1_Load sets
    ''' it to 0.
    ''' </summary>
    Dim debug As Integer


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        fileXSD = openfilexsd()
        ProcessXSD()
    End Sub
    Private Sub ProcessXSD()
        ' Cleared first so a second schema does not append to the rows of the previous one.
        DestNodes.Clear()

        TraverseSOM(fileXSD, DestNodes)

        Me.Text = fileXSD

        ' The grid ignores the list it already holds, so it is unbound first to show the new rows.
        DataGridView1.DataSource = Nothing
        DataGridView1.DataSource = DestNodes
        DataGridView1.Refresh()

        ' With DirectCall set, the form shrinks to a strip and the Excel file is written at once;
        ' a cancelled dialog leaves fileXSD empty, so nothing is exported.
        If (My.Settings.DirectCall = True) Then
            Dim ex = New ExcelExport(DestNodes)

            If Not (fileXSD = "") Then
                Me.Height = 90

                Me.Cursor = Cursors.WaitCursor
                ex.generateExcel(fileXSD)
                Me.Cursor = Cursors.Arrow
            End If
        Else
            ' A height of 90 or less means the form is still collapsed from a direct-call run, so
            ' it is restored to show the grid.
            If Me.Height < 91 Then Me.Height = 300
        End If

        ' Hidden at startup and shown only after a schema has been processed, since XML loading
        ' uses fileXSD.
        Button2.Visible = True
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        fileXML = openfileXML()

        LoadValidatedXmlDocument(fileXML, fileXSD)

    End Sub

    ''' <summary>
    ''' Returns the chosen path through the function name, or an empty string when the dialog is
    ''' cancelled. The folder is saved to My.Settings.Path so the next dialog opens there.
    ''' </summary>
    Function openfileXML()
        With OpenFileDialog1
            .Filter = "XML file (*.xml)|*.xml|All files(*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
            .InitialDirectory = My.Settings.Path
            .Title = "Select XML File"

            If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                openfileXML = .FileName
                My.Settings.Path = IO.Path.GetDirectoryName(.FileName)
            Else
                Return ""
            End If
        End With
    End Function
    Function openfilexsd()
        With OpenFileDialog1
            .Filter = "XSD file (*.xsd)|*.xsd|All files(*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
            .InitialDirectory = My.Settings.Path
            .Title = "Select Meta File"

            If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                openfilexsd = .FileName
                My.Settings.Path = IO.Path.GetDirectoryName(.FileName)
            Else
                Return ""
            End If

        End With


    End Function

    ' A node contains Schema Object.
    ' This function traverses the node and print the type
    ' of schema objet it contains.
    Public Sub TraverseSOM(ByVal xsfFilename As String, ByVal xNodes As List(Of Nodes))
        Dim xschema As New XmlSchema

        ' An empty name, for example from a cancelled dialog, produces no rows.
        If Not (xsfFilename = "") Then

            'Read and compile the schema
            xschema = ReadAndCompileSchema(xsfFilename)
            If (Not IsNothing(xschema)) Then
                ' Elements is filled only after the schema is compiled, which ReadAndCompileSchema
                ' has already done.
                For Each elem As XmlSchemaElement In xschema.Elements.Values
                    ProcessElement(elem, 0, xNodes, "root")
                Next
            End If
        End If
    End Sub

    ' Process the element schema objet
    Public Sub ProcessElement(ByVal elem As XmlSchemaElement, ByVal level As Integer, ByVal xNodes As List(Of Nodes), ByVal Vater As String)

        Dim memType As String = elem.ElementSchemaType.ToString
        Dim sequence As String = ""
        Dim elemType As XmlSchemaComplexType

        Dim xdocu As String = ProcessAnnotation(elem)
        Dim xoccur As String = "-"

        ' The checks run in order and later ones override earlier ones. For example, min 0 and max
        ' 1 gives "0..1"; min 0 and unbounded max is first "0..1" and then "0..n"; min 1 and max 3
        ' gives "1..n"; min 2 matches none and stays "-".
        If elem.MinOccurs = 1 And elem.MaxOccurs > 1 Then xoccur = ("1..n")
        If elem.MinOccurs = 0 Then xoccur = ("0..1")
        If elem.MinOccurs = 0 And elem.MaxOccurs > 1 Then xoccur = ("0..n")
        If elem.MinOccurs = 1 And elem.MaxOccurs = 1 Then xoccur = ("1")

        ' A non-null Datatype means simple content, and the row's type column gets the CLR value
        ' type name. elemType stays Nothing here, so below, attributes and children are not walked
        ' for complex types with simple content.
        If Not elem.ElementSchemaType.Datatype Is Nothing Then
            Log(level & " Element: " & elem.Name & " Type: " & elem.ElementSchemaType.Datatype.ValueType.Name)
            xNodes.Add(New Nodes(level, elem.LineNumber, Vater, xoccur, elem.ElementSchemaType.Datatype.ValueType.Name, elem.QualifiedName.Name, xdocu))
        Else
            Log(level & " Element: " & elem.Name)

            ' The type is recognised by comparing its full name as a string, not by a type check.
            If memType = "System.Xml.Schema.XmlSchemaComplexType" Then
                elemType = elem.ElementSchemaType
                sequence = elemType.ContentTypeParticle.GetType.ToString

                If sequence = "System.Xml.Schema.XmlSchemaSequence" Then
                    xNodes.Add(New Nodes(level, elem.LineNumber, Vater, xoccur, "Sequence", elem.QualifiedName.Name, xdocu))
                Else
                    xNodes.Add(New Nodes(level, elem.LineNumber, Vater, xoccur, sequence, elem.QualifiedName.Name, xdocu))
                End If
            Else
                xNodes.Add(New Nodes(level, elem.LineNumber, Vater, xoccur, " ", elem.QualifiedName.Name, xdocu))
            End If
        End If

        If memType = "System.Xml.Schema.XmlSchemaComplexType" And Not elemType Is Nothing Then


            Dim enc As New DictionaryEntry
            ' Attributes are only logged and produce no rows.
            Dim set1 As IDictionaryEnumerator = elemType.AttributeUses.GetEnumerator()
            While set1.MoveNext()
                enc = set1.Current
                Log("Attribute: " & enc.Key.ToString & "  " & enc.Value.Name)
            End While

            ' The particle's type name is passed in so ProcessSchemaObject dispatches on it
            ' without recomputing it. The element name becomes the parent of every child row.
            ' An element whose type is already being walked above it contains itself; it is
            ' listed, but its children are not walked again.
            If Not TypesInWalk.Contains(elemType) Then
                TypesInWalk.Add(elemType)
                ProcessSchemaObject(elemType.ContentTypeParticle, level, xNodes, elem.QualifiedName.Name, sequence)
                ' Removed after the walk, so only ancestors block recursion; a type used again in
                ' a sibling branch is walked again.
                TypesInWalk.Remove(elemType)
            End If
        End If
    End Sub

    ' Process all the objects in the item collection of the sequence
    Public Sub ProcessSchemaObject(ByVal obj As XmlSchemaObject, ByVal level As Integer, ByVal xNodes As List(Of Nodes), ByVal Vater As String, Optional ByVal xType As String = "")
        ' ProcessElement passes the particle's type name in; calls from an item collection leave
        ' it empty, and it is computed here.
        If xType = "" Then xType = obj.GetType.ToString

        If xType = "System.Xml.Schema.XmlSchemaElement" Then
            ProcessElement(obj, level, xNodes, Vater)
        End If

        ' Particle types other than element, choice and sequence produce no rows and are not
        ' descended into.
        If xType = "System.Xml.Schema.XmlSchemaChoice" Then
            ' A choice's elements sit one level below their owning element, like a sequence's.
            ProcessItemCollection(CType(obj, XmlSchemaChoice).Items, level + 1, xNodes, Vater)
        End If

        ' For example, global element Order holding a sequence with Item gives an Order row at
        ' level 0 with parent "root" and an Item row at level 1 with parent "Order".
        If xType = "System.Xml.Schema.XmlSchemaSequence" Then
            ProcessSequence(obj, level + 1, xNodes, Vater)
        End If

    End Sub

    ' Process the sequence schema objet
    Public Sub ProcessSequence(ByVal sequence As XmlSchemaSequence, ByVal level As Integer, ByVal xNodes As List(Of Nodes), ByVal vater As String)
        Log("Sequence")
        ProcessItemCollection(sequence.Items, level, xNodes, vater)
    End Sub

    ' Process the Item collection
    Public Sub ProcessItemCollection(ByVal objs As XmlSchemaObjectCollection, ByVal level As Integer, ByVal xNodes As List(Of Nodes), ByVal vater As String)
        Dim enm As XmlSchemaObjectEnumerator = objs.GetEnumerator
        While enm.MoveNext()
            Dim obj1 As XmlSchemaObject = enm.Current
            ProcessSchemaObject(obj1, level, xNodes, vater)
        End While
    End Sub

    'Process the annotation Docu
    Public Function ProcessAnnotation(ByVal elem As XmlSchemaElement) As String
        If (elem.Annotation Is Nothing) Then
            Return ""
        Else
            ProcessAnnotation = ""
            ' Each documentation item adds the inner text of its first markup node, joined with
            ' ";", so items "A" and "B" give "A;B".
            For i As Integer = 1 To elem.Annotation.Items.Count

                Dim xdocu As XmlSchemaDocumentation

                Try
                    ' An item that is not XmlSchemaDocumentation, such as appinfo, fails the
                    ' conversion and is skipped.
                    xdocu = elem.Annotation.Items(i - 1)
                Catch ex As Exception
                    xdocu = Nothing
                    Log("xdocu " & i)
                    Continue For
                End Try

                If (Not xdocu.Markup Is Nothing) Then

                    ' An empty Markup array makes Markup(0) throw, and that exception is
                    ' swallowed, so such an item adds nothing.
                    Try
                        If ProcessAnnotation = "" Then
                            ProcessAnnotation = xdocu.Markup(0).InnerText
                        Else
                            ProcessAnnotation = ProcessAnnotation + ";" + xdocu.Markup(0).InnerText
                        End If
                    Catch
                    End Try
                End If
            Next
        End If

    End Function

    'shows parents of element
    Public Function ProcessParent(ByVal elem As XmlSchemaElement) As Integer
        If elem.Parent Is Nothing Then
            Return ""
        Else
            Return elem.Parent.LinePosition
        End If
    End Function

    Private Sub ValidationCallbackOne(ByVal sender As Object, ByVal args As ValidationEventArgs)
        ' Goes through Log, so it is printed only when debug exceeds 4; the loglevel argument does
        ' not change that. The message itself is always written to the console.
        Log("Exception Severity: " & args.Severity, 1)
        Console.WriteLine(args.Message)
    End Sub

    Public Function ReadAndCompileSchema(ByVal fileName As String) As XmlSchema
        If fileName = "" Then Return Nothing
        'Basic Settings to read the file
        Dim nt As New NameTable
        Dim myReader As New XmlTextReader(fileName, nt)
        ' With no resolver, the reader does not fetch external resources such as DTDs while
        ' reading the file.
        myReader.XmlResolver = Nothing

        'Read the file with an event handler
        Try
            Dim schema As XmlSchema = XmlSchema.Read(myReader, AddressOf ValidationCallbackOne)
            myReader.Close()

            'Set up the SchemaSet and compile the schema
            Dim set1 As New XmlSchemaSet
            set1.Add(schema)
            ' Compiling fills the post-compilation properties such as Elements and
            ' ElementSchemaType that the walk reads, and those stay on the returned schema object.
            set1.Compile()

            'Return the schema object
            Return schema
        Catch ex As Exception
            ' Any read or compile failure is shown to the user and yields Nothing, so no rows are
            ' listed. The file is released first.
            myReader.Close()
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Sub Log(ByVal Text As String, Optional ByVal loglevel As Integer = 0)

        If debug > 4 Then
            Console.WriteLine(Text)
        End If

    End Sub

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        debug = 0
        Button2.Visible = False

        If My.Settings.DirectCall = True Then
            Me.Height = 90
        End If


        ' A first argument is taken as an XSD path and processed at once, and with DirectCall set
        ' this exports without further input.
        Dim args = My.Application.CommandLineArgs
        If args.count > 0 Then
            If args(0) <> "" Then
                fileXSD = args(0)
                ProcessXSD()
            End If
        End If
    End Sub

    Private Sub btnAbout_Click(sender As System.Object, e As System.EventArgs) Handles btnAbout.Click
        Dim Wnd As New AboutBox
        Wnd.Show()
    End Sub

    Private Sub btnExport_Click(sender As System.Object, e As System.EventArgs) Handles btnExport.Click
        Dim ex = New ExcelExport(DestNodes)

        Me.Cursor = Cursors.WaitCursor
        ' Exports whatever DestNodes holds now, using the last XSD name, which is empty if no
        ' schema was chosen.
        ex.generateExcel(fileXSD)
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub btnConfig_Click(sender As System.Object, e As System.EventArgs) Handles btnConfig.Click
        Dim Wnd As New Config
        Wnd.Show()
    End Sub
End Class
