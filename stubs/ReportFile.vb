' Stand-in, not the maker's code: reads the plain XML report format described in README.md,
' which the engine, CRAXDDRT and DSOFile stand-ins all load through this module.
Friend Module ReportFile

    ''' <summary>Loads a report file and returns its root Report element.</summary>
    Friend Function Load(ByVal fileName As String) As XElement
        Dim root As XElement = XDocument.Load(fileName).Root
        If root.Name.LocalName <> "Report" Then
            Throw New IO.InvalidDataException("Load report failed: " & fileName & " is not a report file.")
        End If
        Return root
    End Function

    Friend Function Text(ByVal el As XElement, ByVal name As String) As String
        Dim att As XAttribute = el.Attribute(name)
        If att Is Nothing Then Return String.Empty
        Return att.Value
    End Function

    Friend Function Number(ByVal el As XElement, ByVal name As String) As Integer
        Dim strValue As String = Text(el, name)
        If strValue = String.Empty Then Return 0
        Return CInt(strValue)
    End Function

    Friend Function EnumValue(Of T)(ByVal el As XElement, ByVal name As String) As T
        Dim strValue As String = Text(el, name)
        If strValue = String.Empty Then Return Nothing
        Return CType([Enum].Parse(GetType(T), strValue), T)
    End Function

    ''' <summary>
    ''' The text of a formula element. XML reading turns line breaks into LF; formulas break their
    ''' lines with CR LF, so they are put back.
    ''' </summary>
    Friend Function Formula(ByVal el As XElement) As String
        If el Is Nothing Then Return String.Empty
        Return el.Value.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
    End Function

    ''' <summary>The formula of the given condition type that an element holds, or an empty string.</summary>
    Friend Function ConditionFormula(ByVal el As XElement, ByVal typeName As String) As String
        Return Formula(el.Elements("ConditionFormula").FirstOrDefault(Function(f) Text(f, "type") = typeName))
    End Function

End Module
