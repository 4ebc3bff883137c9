' Stand-in, not the maker's code: the CrystalDecisions.Shared types that the programs use.
Namespace CrystalDecisions.Shared

    ''' <summary>
    ''' Values here count up from 1 in listed order, unlike Crystal Reports, whose PaperSize follows
    ''' the Windows paper codes (PaperA4 is 9).
    ''' </summary>
    Public Enum PaperSize
        DefaultPaperSize = 0
        Paper10x14
        Paper11x17
        PaperA3
        PaperA4
        PaperA4Small
        PaperA5
        PaperB4
        PaperB5
    End Enum

    Public Enum PaperOrientation
        DefaultPaperOrientation = 0
        Portrait = 1
        Landscape = 2
    End Enum

    Public Enum LineStyle
        NoLine = 0
        SingleLine
        DashLine
        DotLine
        DoubleLine
    End Enum

    Public Enum ReportObjectKind
        LineObject = 1
        BoxObject
        TextObject
        FieldHeadingObject
        FieldObject
        SubreportObject
        BlobFieldObject
        ChartObject
        CrossTabObject
        MapObject
        OlapGridObject
        PictureObject
    End Enum

    ''' <summary>Page margins in twips.</summary>
    Public Structure PageMargins
        Public leftMargin As Integer
        Public topMargin As Integer
        Public rightMargin As Integer
        Public bottomMargin As Integer
    End Structure

End Namespace
