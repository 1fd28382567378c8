' Plain stand-in for the Crystal Reports engine (SAP's report renderer), which no package registry
' serves here. It holds the sections and fields of a report and the table bound to it; it lays out
' and prints nothing. Only the members that Art1235 and its typed reports call are present.
Imports System.Collections.ObjectModel
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>A report: its sections and the table its fields read.</summary>
    Public Class ReportDocument
        Public ReadOnly Property Sections As New List(Of Section)
        Friend Property DataSource As DataTable

        Public Sub SetDataSource(ByVal table As DataTable)
            DataSource = table
        End Sub
    End Class

    ''' <summary>A band of the report holding its objects.</summary>
    Public Class Section
        Public ReadOnly Property ReportObjects As New ReportObjects
    End Class

    ''' <summary>The objects of a section, by position or by name.</summary>
    Public Class ReportObjects
        Inherits KeyedCollection(Of String, ReportObject)

        Protected Overrides Function GetKeyForItem(ByVal item As ReportObject) As String
            Return item.Name
        End Function
    End Class

    ''' <summary>An object placed on a section; geometry in twips.</summary>
    Public Class ReportObject
        Public Sub New(ByVal name As String, ByVal kind As ReportObjectKind, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer)
            Me.Name = name
            Me.Kind = kind
            Me.Left = left
            Me.Top = top
            Me.Width = width
            Me.Height = height
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Kind As ReportObjectKind
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Width As Integer
        Public Property Height As Integer
    End Class

    ''' <summary>A field that prints a column of the bound table.</summary>
    Public Class FieldObject
        Inherits ReportObject

        Public Sub New(ByVal name As String, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer)
            MyBase.New(name, ReportObjectKind.FieldObject, left, top, width, height)
        End Sub

        Public Property Color As Color = Color.Black
        Public ReadOnly Property Font As Font = Control.DefaultFont
        Public ReadOnly Property ObjectFormat As New ObjectFormat
        Public ReadOnly Property Border As New Border

        Public Sub ApplyFont(ByVal font As Font)
            _Font = font
        End Sub
    End Class

    ''' <summary>The format of an object.</summary>
    Public Class ObjectFormat
        Public Property HorizontalAlignment As Alignment
    End Class

    ''' <summary>The line round an object.</summary>
    Public Class Border
        Public Property LineStyle As LineStyle
    End Class

End Namespace
