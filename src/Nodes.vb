''' <summary>
''' Holds one schema node's level, line number, parent, occurrence, type, name and documentation as
''' strings, filled by the constructor and read back through properties. Every property passes its
''' field through unchanged except Level, which pads on read and trims on write.
''' </summary>
Public Class Nodes
    Public _Type As String
    Public _LineNo As String
    Public _Parent As String
    Public _Occur As String
    Public _Name As String
    Public _Level As String
    Public _Docu As String

    ''' <summary>
    ''' Level and line number arrive as integers and are stored as their plain decimal text, so
    ''' level 3 is kept as "3" with no padding.
    ''' </summary>
    Sub New(ByVal m_Level As Integer, ByVal m_LineNo As Integer, ByVal m_Parent As String, ByVal m_Occur As String, ByVal m_Type As String, ByVal m_Name As String, ByVal m_Docu As String)
        _Level = m_Level
        _LineNo = m_LineNo
        _Parent = m_Parent
        _Occur = m_Occur
        _Type = m_Type
        _Name = m_Name
        _Docu = m_Docu
    End Sub

    Public Property Level() As String
        Get

            ' A level of 0 gives no loop passes and reads back as "0".
            Dim ind As String
            ind = ""
            ' Pads with one space per level, e.g. level 3 reads as "   3". CInt still turns the
            ' padded text back into the number, which the grouping in ExcelExport relies on.
            ' The setter drops the padding, so a value read from here can be assigned back.
            For count As Integer = 1 To _Level
                ind = " " & ind
            Next

            Return ind & _Level
        End Get
        Set(ByVal value As String)
            _Level = Trim(value)
        End Set
    End Property
    ''' <summary>
    ''' The public fields can also be written directly, which skips the trim that the Level setter
    ''' applies.
    ''' </summary>
    Public Property LineNumber() As String
        Get
            Return _LineNo
        End Get
        Set(ByVal value As String)
            _LineNo = value
        End Set
    End Property

    Public Property Parent() As String
        Get
            Return _Parent
        End Get
        Set(ByVal value As String)
            _Parent = value
        End Set
    End Property

    Public Property Occur() As String
        Get
            Return _Occur
        End Get
        Set(ByVal value As String)
            _Occur = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Public Property Type() As String
        Get
            Return _Type
        End Get
        Set(ByVal value As String)
            _Type = value
        End Set
    End Property
    Public Property Docu() As String
        Get
            Return _Docu
        End Get
        Set(ByVal value As String)
            _Docu = value
        End Set
    End Property
End Class
