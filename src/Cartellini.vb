''' <summary>
''' The labels of one sheet, one row per printed label, as the label reports read them.
''' </summary>
Public Class Cartellini
    Inherits DataSet

    ''' <summary>
    ''' Created once with the data set and never replaced, since the property is ReadOnly; the
    ''' constructor adds this same instance to Tables.
    ''' </summary>
    Public ReadOnly Property Cartellino As New CartellinoDataTable

    Public Sub New()
        ' DataSetName becomes the root element name when the set is written to or read from XML.
        DataSetName = "Cartellini"
        ' Without this the table is not part of the set, and a lookup by the name Cartellino finds
        ' nothing.
        Tables.Add(Cartellino)
    End Sub

    Public Class CartellinoDataTable
        Inherits TypedTable(Of CartellinoRow)

        Public Sub New()
            ' The second list names exactly the columns that CartellinoRow exposes as Integer;
            ' every other column is read as String. A new column needs its name here and a
            ' matching property in CartellinoRow.
            MyBase.New("Cartellino", {"NumCartellini", "TextCartellino", "ChSize", "Color", "Font", "Style", "DummyReturn"}, {"NumCartellini", "ChSize", "DummyReturn"})
        End Sub
    End Class

    Public Class CartellinoRow
        Inherits DataRow

        ''' <summary>
        ''' Friend stops code outside the assembly from creating rows directly; the builder is
        ''' supplied when the table creates a row.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property NumCartellini As Integer
            Get
                ' CInt and CStr throw on DBNull, so each column must be assigned before its
                ' property is read.
                Return CInt(Me("NumCartellini"))
            End Get
            Set(ByVal value As Integer)
                Me("NumCartellini") = value
            End Set
        End Property

        Public Property TextCartellino As String
            Get
                Return CStr(Me("TextCartellino"))
            End Get
            Set(ByVal value As String)
                Me("TextCartellino") = value
            End Set
        End Property

        Public Property ChSize As Integer
            Get
                Return CInt(Me("ChSize"))
            End Get
            Set(ByVal value As Integer)
                Me("ChSize") = value
            End Set
        End Property

        Public Property Color As String
            Get
                Return CStr(Me("Color"))
            End Get
            Set(ByVal value As String)
                Me("Color") = value
            End Set
        End Property

        Public Property Font As String
            Get
                Return CStr(Me("Font"))
            End Get
            Set(ByVal value As String)
                Me("Font") = value
            End Set
        End Property

        Public Property Style As String
            Get
                Return CStr(Me("Style"))
            End Get
            Set(ByVal value As String)
                Me("Style") = value
            End Set
        End Property

        Public Property DummyReturn As Integer
            Get
                Return CInt(Me("DummyReturn"))
            End Get
            Set(ByVal value As Integer)
                Me("DummyReturn") = value
            End Set
        End Property
    End Class
End Class
