''' <summary>
''' A contact list: one Name row per person, read from XML rows of the form &lt;Name&gt;&lt;Utente&gt;...&lt;/Utente&gt;&lt;/Name&gt;.
''' </summary>
Public Class DSTypedNames
    Inherits DataSet

    Public ReadOnly Property Name As New NameDataTable

    Public Sub New()
        DataSetName = "DSTypedNames"
        Tables.Add(Name)
    End Sub

    Public Class NameDataTable
        Inherits TypedTable(Of NameRow)

        Public Sub New()
            MyBase.New("Name", {"Utente"}, New String() {})
        End Sub
    End Class

    Public Class NameRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Utente As String
            Get
                Return CStr(Me("Utente"))
            End Get
            Set(ByVal value As String)
                Me("Utente") = value
            End Set
        End Property
    End Class
End Class
