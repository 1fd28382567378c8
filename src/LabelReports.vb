Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The layout of the label reports, in twips (15 twips to a pixel, as the autosize functions count).
''' </summary>
Friend Module ReportLayout

    ''' <summary>
    ''' A section with the four fields of one label: prefix covers the whole label, prefix2, prefix3
    ''' and prefix4 keep its left and width with 3/4, 1/2 and 1/4 of its height, centred on it.
    ''' </summary>
    Friend Function LabelSection(ByVal report As ReportDocument, ByVal prefix As String, ByVal width As Integer, ByVal height As Integer) As Section
        Dim section As Section = AddSection(report)
        section.ReportObjects.Add(New FieldObject(prefix, 0, 0, width, height))
        For part As Integer = 2 To 4
            Dim partHeight As Integer = height * (5 - part) \ 4
            section.ReportObjects.Add(New FieldObject(prefix & part, 0, (height - partHeight) \ 2, width, partHeight))
        Next
        Return section
    End Function

    ''' <summary>
    ''' A section with one field per name, labels of the same size laid out row by row in the given
    ''' number of columns.
    ''' </summary>
    Friend Function GridSection(ByVal report As ReportDocument, ByVal names As String(), ByVal width As Integer, ByVal height As Integer, ByVal columns As Integer) As Section
        Dim section As Section = AddSection(report)
        AddGrid(section, names, width, height, columns)
        Return section
    End Function

    Friend Sub AddGrid(ByVal section As Section, ByVal names As String(), ByVal width As Integer, ByVal height As Integer, ByVal columns As Integer)
        For i As Integer = 0 To names.Length - 1
            section.ReportObjects.Add(New FieldObject(names(i), (i Mod columns) * width, (i \ columns) * height, width, height))
        Next
    End Sub

    Friend Function AddSection(ByVal report As ReportDocument) As Section
        Dim section As New Section
        report.Sections.Add(section)
        Return section
    End Function

End Module

''' <summary>Free paper: the labels of one panel, bound to Pulsantiere.Pulsantiera.</summary>
Public Class ReportPulsantiere
    Inherits ReportDocument
    Public ReadOnly Section3 As Section = GridSection(Me, {"FieldCartellinoA6", "FieldCartellinoB6", "FieldCartellinoC6", "FieldCartellinoD6", "FieldCartellinoE6", "FieldCartellinoF6"}, 2115, 1575, 2)
    Public ReadOnly Section10 As Section = GridSection(Me, {"FieldCartellinoA3", "FieldCartellinoB3", "FieldCartellinoC3"}, 4245, 1575, 1)
    Public ReadOnly Section8 As Section = GridSection(Me, {"FieldCartellinoA1"}, 4245, 4770, 1)
End Class

''' <summary>Quadra panels of 1, 2 and 4 labels, bound to CartelliniQuadra.Pulsantiera.</summary>
Public Class ReportQuadra
    Inherits ReportDocument
    Public ReadOnly Section3 As Section = GridSection(Me, {"FieldCartellinoA1"}, 4245, 4815, 1)

    Public Sub New()
        AddGrid(Section3, {"FieldCartellinoA2", "FieldCartellinoB2"}, 4245, 2220, 1)
        AddGrid(Section3, {"FieldCartellinoA4", "FieldCartellinoB4", "FieldCartellinoC4", "FieldCartellinoD4"}, 4245, 1200, 1)
    End Sub
End Class

''' <summary>6-label sheet, iKall and iKall Metal (right and left columns).</summary>
Public Class ReportCartellini6Pulsanti
    Inherits ReportDocument
    Public ReadOnly Section3 As Section = LabelSection(Me, "FieldCartellino", 2115, 1575)
    Public ReadOnly MetalDxSection3 As Section = LabelSection(Me, "MetalDxCartellino", 2115, 1575)
    Public ReadOnly MetalSxSection3 As Section = LabelSection(Me, "MetalSxCartellino", 2115, 1575)
End Class

''' <summary>6-label sheet, 316 Analog.</summary>
Public Class ReportCartellini6Pulsanti_316Analog
    Inherits ReportDocument
    Public ReadOnly Section3 As Section = LabelSection(Me, "FieldCartellino", 2115, 1575)
End Class

''' <summary>6-label sheet, Vandalcom.</summary>
Public Class ReportCartellini6Pulsanti_Vandalcom
    Inherits ReportDocument
    Public ReadOnly Section3 As Section = LabelSection(Me, "FieldCartellino", 2115, 1575)
End Class

''' <summary>Dymo tape 24 mm, 6-label width.</summary>
Public Class ReportCartellini6Pulsanti_Dymo24
    Inherits ReportDocument
    Public ReadOnly Section3 As Section = LabelSection(Me, "FieldCartellino", 2115, 1361)
End Class

''' <summary>Dymo tape 12 mm, 6-label width.</summary>
Public Class ReportCartellini6Pulsanti_Dymo12
    Inherits ReportDocument
    Public ReadOnly Section3 As Section = LabelSection(Me, "FieldCartellino", 2115, 680)
End Class

''' <summary>3-label sheet, iKall and iKall Metal.</summary>
Public Class REportCartellini3Pulsanti
    Inherits ReportDocument
    Public ReadOnly Section3 As Section = LabelSection(Me, "FieldCartellino", 4245, 1575)
    Public ReadOnly MetalSection3 As Section = LabelSection(Me, "MetalCartellino", 4245, 1575)
End Class

''' <summary>Dymo tape 24 mm, 3-label width.</summary>
Public Class REportCartellini3Pulsanti_Dymo24
    Inherits ReportDocument
    Public ReadOnly Section3 As Section = LabelSection(Me, "FieldCartellino", 4245, 1361)
End Class

''' <summary>Dymo tape 12 mm, 3-label width.</summary>
Public Class REportCartellini3Pulsanti_Dymo12
    Inherits ReportDocument
    Public ReadOnly Section3 As Section = LabelSection(Me, "FieldCartellino", 4245, 680)
End Class

''' <summary>Single-module sheet, iKall and iKall Metal.</summary>
Public Class ReportCartellinoSingolo
    Inherits ReportDocument
    Public ReadOnly Section3 As Section = LabelSection(Me, "FieldCartellino", 4245, 4770)
    Public ReadOnly MetalSection3 As Section = LabelSection(Me, "MetalCartellino", 4245, 4770)
End Class

''' <summary>Single-module sheet, Vandalcom.</summary>
Public Class ReportCartellinoSingolo_Vandalcom
    Inherits ReportDocument
    Public ReadOnly Section3 As Section = LabelSection(Me, "FieldCartellino", 4245, 4770)
End Class
