''' <summary>
''' The common part of the typed tables of the program's datasets: rows by position, the row count,
''' and typed rows from NewRow and Select.
''' </summary>
Public MustInherit Class TypedTable(Of TRow As DataRow)
    Inherits DataTable

    ''' <summary>The columns in their order: those named in intColumns hold integers, the others text.</summary>
    Protected Sub New(ByVal tableName As String, ByVal columnNames As String(), ByVal intColumns As String())
        MyBase.New(tableName)
        For Each column As String In columnNames
            Columns.Add(column, If(Array.IndexOf(intColumns, column) >= 0, GetType(Integer), GetType(String)))
        Next
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As TRow
        Get
            Return CType(Rows(index), TRow)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return Rows.Count
        End Get
    End Property

    Protected Overrides Function GetRowType() As Type
        Return GetType(TRow)
    End Function

    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return CType(Activator.CreateInstance(GetType(TRow), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, New Object() {builder}, Nothing), DataRow)
    End Function
End Class

''' <summary>
''' The columns that a panel row of Pulsantiere and of CartelliniQuadra share: the label count and
''' the texts of labels A to D.
''' </summary>
Public MustInherit Class PanelRow
    Inherits DataRow

    Protected Sub New(ByVal builder As DataRowBuilder)
        MyBase.New(builder)
    End Sub

    Public Property NumCartellini As Integer
        Get
            Return CInt(Me("NumCartellini"))
        End Get
        Set(ByVal value As Integer)
            Me("NumCartellini") = value
        End Set
    End Property

    Public Property TextCartellinoA As String
        Get
            Return CStr(Me("TextCartellinoA"))
        End Get
        Set(ByVal value As String)
            Me("TextCartellinoA") = value
        End Set
    End Property

    Public Property TextCartellinoB As String
        Get
            Return CStr(Me("TextCartellinoB"))
        End Get
        Set(ByVal value As String)
            Me("TextCartellinoB") = value
        End Set
    End Property

    Public Property TextCartellinoC As String
        Get
            Return CStr(Me("TextCartellinoC"))
        End Get
        Set(ByVal value As String)
            Me("TextCartellinoC") = value
        End Set
    End Property

    Public Property TextCartellinoD As String
        Get
            Return CStr(Me("TextCartellinoD"))
        End Get
        Set(ByVal value As String)
            Me("TextCartellinoD") = value
        End Set
    End Property
End Class
