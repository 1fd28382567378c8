''' <summary>
''' The panels of a file, as saved and opened as XML. FontType and FontColor are columns 0 and 1:
''' opening a file reads them by position.
''' </summary>
Public Class Pulsantiere
    Inherits DataSet

    ''' <summary>
    ''' The table is created once with the dataset and added to Tables in New, so every reader of
    ''' this read-only property works on the same rows that are written and read as XML.
    ''' </summary>
    Public ReadOnly Property Pulsantiera As New PulsantieraDataTable

    Public Sub New()
        ' DataSet.WriteXml uses DataSetName as the root element name, so changing this string
        ' changes the saved files.
        DataSetName = "Pulsantiere"
        Tables.Add(Pulsantiera)
    End Sub

    Public Class PulsantieraDataTable
        Inherits TypedTable(Of PulsantieraRow)

        Public Sub New()
            ' Order sets the column positions (FontType 0, FontColor 1); only NumCartellini is
            ' typed Integer by TypedTable, and every other column holds text.
            MyBase.New("Pulsantiera", {"FontType", "FontColor", "TextPulsantiera", "TextCartellinoA", "TextCartellinoB", "TextCartellinoC", "TextCartellinoD", "TextCartellinoE", "TextCartellinoF", "NumCartellini", "TipoPulsantiera"}, {"NumCartellini"})
        End Sub
    End Class

    Public Class PulsantieraRow
        Inherits PanelRow

        ''' <summary>
        ''' TypedTable.NewRowFromBuilder creates rows through Activator with NonPublic instance
        ''' binding and a single DataRowBuilder argument, so this constructor must keep exactly that
        ''' signature.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property FontType As String
            Get
                ' CStr fails on a DBNull column value, so read these properties only after the
                ' column is set, or test IsNull first.
                Return CStr(Me("FontType"))
            End Get
            Set(ByVal value As String)
                Me("FontType") = value
            End Set
        End Property

        Public Property FontColor As String
            Get
                Return CStr(Me("FontColor"))
            End Get
            Set(ByVal value As String)
                Me("FontColor") = value
            End Set
        End Property

        Public Property TextPulsantiera As String
            Get
                Return CStr(Me("TextPulsantiera"))
            End Get
            Set(ByVal value As String)
                Me("TextPulsantiera") = value
            End Set
        End Property

        ''' <summary>
        ''' Only labels E and F are declared here; A to D and NumCartellini come from PanelRow,
        ''' which both datasets share.
        ''' </summary>
        Public Property TextCartellinoE As String
            Get
                Return CStr(Me("TextCartellinoE"))
            End Get
            Set(ByVal value As String)
                Me("TextCartellinoE") = value
            End Set
        End Property

        Public Property TextCartellinoF As String
            Get
                Return CStr(Me("TextCartellinoF"))
            End Get
            Set(ByVal value As String)
                Me("TextCartellinoF") = value
            End Set
        End Property

        Public Property TipoPulsantiera As String
            Get
                Return CStr(Me("TipoPulsantiera"))
            End Get
            Set(ByVal value As String)
                Me("TipoPulsantiera") = value
            End Set
        End Property
    End Class
End Class
