' Stand-in, not the maker's code: the OLE document properties reader, here reading the summary
' properties that a report file in the plain XML format of README.md holds.
Namespace DSOFile

    Public Enum dsoFileOpenOptions
        dsoOptionDefault = 0
        dsoOptionOpenReadOnlyIfNoWriteAccess = 1
    End Enum

    Public Class OleDocumentPropertiesClass
        Private m_props As SummaryProperties

        Public Sub Open(ByVal sfilename As String, Optional ByVal [ReadOnly] As Boolean = False, _
                        Optional ByVal Options As dsoFileOpenOptions = dsoFileOpenOptions.dsoOptionDefault)
            Dim root As XElement = ReportFile.Load(sfilename)
            m_props = New SummaryProperties With {.RevisionNumber = ReportFile.Text(root, "revision"), _
                                                  .TotalEditTime = ReportFile.Number(root, "editTime")}
        End Sub

        Public Sub Close(Optional ByVal SaveBeforeClose As Boolean = False)
            m_props = Nothing
        End Sub

        Public ReadOnly Property SummaryProperties() As SummaryProperties
            Get
                Return m_props
            End Get
        End Property
    End Class

    Public Class SummaryProperties
        Public Property RevisionNumber As String
        ''' <summary>Total editing time in minutes.</summary>
        Public Property TotalEditTime As Integer
    End Class

End Namespace
