' Plain stand-in for the shared enumerations of Crystal Reports (SAP's report engine), which no
' package registry serves here. Only the members that Art1235 calls are present.
Namespace CrystalDecisions.Shared

    ''' <summary>Horizontal alignment of a report field; zero is no alignment set.</summary>
    Public Enum Alignment
        DefaultAlign = 0
        LeftAlign
        HorizontalCenterAlign
        RightAlign
    End Enum

    ''' <summary>What a report object is; this stand-in holds field objects only.</summary>
    Public Enum ReportObjectKind
        FieldObject = 1
    End Enum

    ''' <summary>The line drawn round a field.</summary>
    Public Enum LineStyle
        NoLine = 0
        SingleLine
    End Enum

End Namespace
