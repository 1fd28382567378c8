''' <summary>
''' The Quadra panels as ReportQuadra reads them: the texts of up to four labels and the size of each.
''' </summary>
Public Class CartelliniQuadra
    Inherits DataSet

    ''' <summary>
    ''' ReadOnly, so this property always returns the same table that the constructor adds to
    ''' Tables.
    ''' </summary>
    Public ReadOnly Property Pulsantiera As New PulsantieraDataTable

    Public Sub New()
        DataSetName = "CartelliniQuadra"
        Tables.Add(Pulsantiera)
    End Sub

    Public Class PulsantieraDataTable
        Inherits TypedTable(Of PulsantieraRow)

        Public Sub New()
            ' The four texts and four sizes pair up by letter, A to D, one pair per label; the
            ' second list holds NumCartellini and the four size columns but none of the texts. A
            ' fifth label would need a text column, a size column and a ChSize property.
            MyBase.New("Pulsantiera", {"NumCartellini", "TextCartellinoA", "TextCartellinoB", "TextCartellinoC", "TextCartellinoD", "ChSizeA", "ChSizeB", "ChSizeC", "ChSizeD"}, {"NumCartellini", "ChSizeA", "ChSizeB", "ChSizeC", "ChSizeD"})
        End Sub
    End Class

    Public Class PulsantieraRow
        Inherits PanelRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Only the four size columns get properties in this class; NumCartellini and the four
        ''' texts are not declared here.
        ''' </summary>
        Public Property ChSizeA As Integer
            Get
                ' Reading a size that was never set throws, because CInt fails on DBNull.
                Return CInt(Me("ChSizeA"))
            End Get
            Set(ByVal value As Integer)
                Me("ChSizeA") = value
            End Set
        End Property

        Public Property ChSizeB As Integer
            Get
                Return CInt(Me("ChSizeB"))
            End Get
            Set(ByVal value As Integer)
                Me("ChSizeB") = value
            End Set
        End Property

        Public Property ChSizeC As Integer
            Get
                Return CInt(Me("ChSizeC"))
            End Get
            Set(ByVal value As Integer)
                Me("ChSizeC") = value
            End Set
        End Property

        Public Property ChSizeD As Integer
            Get
                Return CInt(Me("ChSizeD"))
            End Get
            Set(ByVal value As Integer)
                Me("ChSizeD") = value
            End Set
        End Property
    End Class
End Class
