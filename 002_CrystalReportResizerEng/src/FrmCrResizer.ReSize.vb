Option Strict On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Drawing.Printing

Partial Public Class FrmCrResizer
    Inherits System.Windows.Forms.Form
#Region "Constant"

#End Region

    ''' <summary>
    ''' Re-size the report object
    ''' </summary>
    ''' <param name="Doc">It is report object editing object</param>
    ''' <param name="hshFtSz">It is caching information of font scale</param>
    Private Sub ReSizeObjects(ByRef Doc As ReportDocument, _
    ByRef hshFtSz As Hashtable, _
    ByVal blnSectionAll As Boolean)

        ' intYMaxSec tracks the lowest scaled bottom in the current section. It is used only when
        ' the scaled section height is rejected.
        Dim intYMax As Integer          'The location where I am Bottommost
        Dim intYMaxSec As Integer       'The location where I am Bottommost(Section)
        Dim intYSub As Integer          'Working value
        For Each objSec As Section In Doc.ReportDefinition.Sections
            ' A section of the main report is skipped when chkSection is checked and its
            ' lstSection item is unchecked. Subreports and calls with blnSectionAll True are never
            ' filtered. FindString matches the first item that starts with the section name,
            ' ignoring case. A result of -1 makes GetItemChecked throw, and the section handler
            ' below reports that.
            Try
                'If it is subreports or section except all, it is skipped
                If Doc.IsSubreport = False _
                    AndAlso blnSectionAll = False _
                    AndAlso chkSection.Checked = True _
                    AndAlso lstSection.GetItemChecked(lstSection.FindString(objSec.Name)) = False Then
                    Continue For
                End If

                RefreshSts("セクション:" & objSec.Name)
                intYMax = Nothing
                ' It restarts at 0 for each section, so the fallback depends only on this
                ' section's objects.
                intYMaxSec = Nothing
                For Each objRO As ReportObject In objSec.ReportObjects
                    Try
                        Select Case objRO.Kind
                            Case ReportObjectKind.LineObject              'Line object processing
                                Dim objLine As LineObject = DirectCast(objRO, LineObject)
                                Dim tmpStyle As LineStyle = objLine.LineStyle
                                Dim blnCntObj As Boolean = (objLine.EndSectionName <> objSec.Name)

                                If objLine.Left = objLine.Right Then
                                    'Bottom-line of every norms
                                    RefreshSts("Vertical line:" & objLine.Name)
                                    objLine.Top = CInt(objLine.Top * m_dblZoomH)
                                    objLine.Bottom = CInt(objLine.Bottom * m_dblZoomH)
                                    intYSub = objLine.Bottom
                                    ' Left and Right are moved only while the line has zero
                                    ' length. The scaled bottom is parked in intYSub, Bottom is
                                    ' set to Top, and the parked value is written back last, after
                                    ' Right equals Left. Keep this order when changing the block.
                                    objLine.Bottom = objLine.Top
                                    objLine.Left = CInt(objLine.Left * m_dblZoomW)
                                    objLine.Right = objLine.Left
                                    objLine.Bottom = intYSub
                                ElseIf objLine.Top = objLine.Bottom Then
                                    'Horizontal line of every norms
                                    RefreshSts("horizontal line:" & objLine.Name)
                                    objLine.Left = CInt(objLine.Left * m_dblZoomW)
                                    objLine.Right = CInt(objLine.Right * m_dblZoomW)
                                    intYSub = objLine.Right
                                    ' This is the same order as for vertical lines with the axes
                                    ' swapped. Here intYSub holds the scaled Right, and the line
                                    ' is collapsed to Right = Left while Top and Bottom move.
                                    ' Right is restored last.
                                    objLine.Right = objLine.Left
                                    objLine.Top = CInt(objLine.Top * m_dblZoomH)
                                    objLine.Bottom = objLine.Top
                                    objLine.Right = intYSub
                                End If
                                ' A line with neither Left = Right nor Top = Bottom is not moved
                                ' at all. For every line, the style read before any change is
                                ' written back here.
                                objLine.LineStyle = tmpStyle
                                'The Processing of it is not End of Section
                                If blnCntObj = True AndAlso intYMaxSec < objLine.Bottom Then
                                    intYMaxSec = objLine.Bottom
                                End If
                                objLine = Nothing
                                tmpStyle = Nothing
                            Case ReportObjectKind.BoxObject                   'The box object process
                                Dim objBox As BoxObject = DirectCast(objRO, BoxObject)
                                RefreshSts("BoxObject:" & objBox.Name)
                                objBox.Top = CInt(objBox.Top * m_dblZoomH)
                                objBox.Left = CInt(objBox.Left * m_dblZoomW)
                                objBox.Bottom = CInt(objBox.Bottom * m_dblZoomH)
                                objBox.Right = CInt(objBox.Right * m_dblZoomW)

                                ' The bottom used for the section includes border allowances. A
                                ' Bottom of 1000 at a ratio of 1.5 gives 1500, and with a single
                                ' top border and a double bottom border that becomes 1500 + 40 +
                                ' 80 = 1620.
                                intYSub = objBox.Bottom _
                                    + Me.GetBorderHeight(objBox.Border.TopLineStyle) _
                                    + Me.GetBorderHeight(objBox.Border.BottomLineStyle)
                                If intYMaxSec < intYSub Then
                                    intYMaxSec = intYSub
                                End If
                                objBox = Nothing
                            Case ReportObjectKind.TextObject                  'The text object process
                                Dim objText As TextObject = DirectCast(objRO, TextObject)

                                'Size change
                                RefreshSts("TextObject:" & objText.Name)
                                objText.Top = CInt(objText.Top * m_dblZoomH)
                                objText.Left = CInt(objText.Left * m_dblZoomW)
                                objText.Height = CInt(objText.Height * m_dblZoomH)
                                objText.Width = CInt(objText.Width * m_dblZoomW)

                                RefreshSts("TextObject:" & objText.Name & "Font reset")
                                ' When chkFont is checked, m_fntNew replaces the whole font, and
                                ' all three size options are ignored.
                                If Me.chkFont.Checked = True Then
                                    '★Bug of He sometimes shall be hereafter nevertheless found ApplyFont is used when there is bug. (The hour of the author)
                                    objText.ApplyFont(m_fntNew)
                                Else
                                    'Font change
                                    Dim tmpFont As System.Drawing.Font = objText.Font
                                    Dim sngNewSize As Single
                                    If Me.rdoFontZoom.Checked = True Then
                                        ' The font size follows the width ratio only; m_dblZoomH
                                        ' plays no part. Only the size is taken, and the object's
                                        ' own font name and style are kept.
                                        sngNewSize = Me.GetNewFont(objText.Font, hshFtSz, m_dblZoomW).Size
                                    ElseIf Me.rdoFontDirect.Checked = True Then
                                        ' The direct option is a percentage of the current size:
                                        ' 10 pt at numFontZoom 80 gives 8 pt.
                                        sngNewSize = objText.Font.Size * Convert.ToSingle(Me.numFontZoom.Value / 100)
                                    ElseIf Me.rdoFontSize.Checked = True Then
                                        ' Text that is not a number makes CSng throw. If no option
                                        ' is checked, sngNewSize stays 0 and the Font constructor
                                        ' throws. Either way the per-object handler asks whether
                                        ' to continue.
                                        sngNewSize = CSng(Me.TxtPoint.Text)
                                    End If
                                    objText.ApplyFont(New System.Drawing.Font(tmpFont.Name, sngNewSize, tmpFont.Style))
                                    tmpFont = Nothing
                                End If

                                ' The bottom is taken after scaling, so Top and Height here are
                                ' already multiplied by m_dblZoomH.
                                intYSub = objText.Top + objText.Height _
                                    + Me.GetBorderHeight(objText.Border.TopLineStyle) _
                                    + Me.GetBorderHeight(objText.Border.BottomLineStyle)
                                If intYMaxSec < intYSub Then
                                    intYMaxSec = intYSub
                                End If
                                objText = Nothing
                            Case ReportObjectKind.FieldHeadingObject          'The field heading object process
                                Dim objFhd As FieldHeadingObject = DirectCast(objRO, FieldHeadingObject)

                                'Size change
                                RefreshSts("FieldHeadingObject:" & objFhd.Name)
                                objFhd.Top = CInt(objFhd.Top * m_dblZoomH)
                                objFhd.Left = CInt(objFhd.Left * m_dblZoomW)
                                objFhd.Height = CInt(objFhd.Height * m_dblZoomH)
                                objFhd.Width = CInt(objFhd.Width * m_dblZoomW)

                                RefreshSts("FieldHeadingObject:" & objFhd.Name & "Font reset")
                                If Me.chkFont.Checked = True Then
                                    '★Bug of He sometimes shall be hereafter nevertheless found ApplyFont is used when there is bug. (The hour of the author)
                                    objFhd.ApplyFont(m_fntNew)
                                Else
                                    'Font change
                                    Dim tmpFont As System.Drawing.Font = objFhd.Font
                                    Dim sngNewSize As Single
                                    If Me.rdoFontZoom.Checked = True Then
                                        sngNewSize = GetNewFont(objFhd.Font, hshFtSz, m_dblZoomW).Size '2008.11.17
                                    ElseIf Me.rdoFontDirect.Checked = True Then
                                        sngNewSize = objFhd.Font.Size * Convert.ToSingle(Me.numFontZoom.Value / 100)
                                    ElseIf Me.rdoFontSize.Checked = True Then
                                        sngNewSize = CSng(Me.TxtPoint.Text)
                                    End If
                                    objFhd.ApplyFont(New System.Drawing.Font(tmpFont.Name, sngNewSize, tmpFont.Style))
                                    tmpFont = Nothing
                                End If

                                intYSub = objFhd.Top + objFhd.Height _
                                        + Me.GetBorderHeight(objFhd.Border.TopLineStyle) _
                                        + Me.GetBorderHeight(objFhd.Border.BottomLineStyle)
                                If intYMaxSec < intYSub Then
                                    intYMaxSec = intYSub
                                End If
                                objFhd = Nothing
                            Case ReportObjectKind.FieldObject                 'DataBaseField, form field, SQLExpression field and the formula field process
                                Dim objFld As FieldObject = DirectCast(objRO, FieldObject)

                                'Size change
                                RefreshSts("FieldObject:" & objFld.Name)
                                objFld.Top = CInt(objFld.Top * m_dblZoomH)
                                objFld.Left = CInt(objFld.Left * m_dblZoomW)
                                objFld.Height = CInt(objFld.Height * m_dblZoomH)
                                objFld.Width = CInt(objFld.Width * m_dblZoomW)

                                RefreshSts("FieldObject:" & objFld.Name & "Font reset")
                                If Me.chkFont.Checked = True Then
                                    '★Bug of He sometimes shall be hereafter nevertheless found ApplyFont is used when there is bug. (The hour of the author)
                                    objFld.ApplyFont(m_fntNew)
                                Else
                                    'Font change
                                    Dim tmpFont As System.Drawing.Font = objFld.Font
                                    Dim sngNewSize As Single
                                    If Me.rdoFontZoom.Checked = True Then
                                        sngNewSize = GetNewFont(objFld.Font, hshFtSz, m_dblZoomW).Size '2008.11.17
                                    ElseIf Me.rdoFontDirect.Checked = True Then
                                        sngNewSize = objFld.Font.Size * Convert.ToSingle(Me.numFontZoom.Value / 100)
                                    ElseIf Me.rdoFontSize.Checked = True Then
                                        sngNewSize = CSng(Me.TxtPoint.Text)
                                    End If
                                    objFld.ApplyFont(New System.Drawing.Font(tmpFont.Name, sngNewSize, tmpFont.Style))
                                    tmpFont = Nothing
                                End If

                                intYSub = objFld.Top + objFld.Height _
                                        + Me.GetBorderHeight(objFld.Border.TopLineStyle) _
                                        + Me.GetBorderHeight(objFld.Border.BottomLineStyle)
                                If intYMaxSec < intYSub Then
                                    intYMaxSec = intYSub
                                End If
                                objFld = Nothing
                            Case ReportObjectKind.SubreportObject             'With subreports process
                                Dim objSubRep As SubreportObject = DirectCast(objRO, SubreportObject)

                                'Size change
                                RefreshSts("SubreportObject:" & objSubRep.Name)
                                objSubRep.Top = CInt(objSubRep.Top * m_dblZoomH)
                                objSubRep.Left = CInt(objSubRep.Left * m_dblZoomW)
                                objSubRep.Height = CInt(objSubRep.Height * m_dblZoomH)
                                objSubRep.Width = CInt(objSubRep.Width * m_dblZoomW)

                                'Refresh of report object within subreports (recursive processing)
                                Dim objSubDoc As ReportDocument = Nothing
                                Dim objSubException As Exception = Nothing
                                ' The subreport is looked up by name up to four times, and a
                                ' success clears objSubException and leaves the loop. The Catch
                                ' keeps the exception of any type for the rethrow below.
                                For intRty As Integer = 0 To 3
                                    Try
                                        objSubDoc = Doc.Subreports.Item(objSubRep.SubreportName)
                                        objSubException = Nothing
                                        Exit For
                                    Catch ex As System.Exception
                                        '#Bug of Crystal which a sub-report to be tied to the sub-report can not catch is accepted
                                        objSubException = ex
                                    End Try
                                Next intRty
                                ' If all four lookups failed, the last exception goes to the
                                ' per-object handler. Otherwise the subreport is resized with
                                ' blnSectionAll True, so the section filter never applies inside
                                ' it, and it shares hshFtSz with the parent.
                                If objSubException IsNot Nothing Then
                                    'To re-throw an Exception
                                    Throw objSubException
                                End If

                                'recursive processing
                                ReSizeObjects(objSubDoc, hshFtSz, True)

                                'to consider the bottom end
                                If intYMaxSec < objRO.Top + objRO.Height Then
                                    ' objRO is the same object as objSubRep, so this is the scaled
                                    ' bottom. Borders are not added for subreports.
                                    intYMaxSec = objRO.Top + objRO.Height
                                End If

                                objSubRep = Nothing
                                objSubDoc = Nothing
                            Case ReportObjectKind.PictureObject               'The picture object process
                                'Size change
                                RefreshSts("オブジェクト:" & objRO.Name)

                                Try
                                    ' This has its own Try so a rejected size names the object
                                    ' kind. After a Yes, the bottom check below still runs with
                                    ' whatever values were set.
                                    objRO.Top = CInt(objRO.Top * m_dblZoomH)
                                    objRO.Left = CInt(objRO.Left * m_dblZoomW)
                                    objRO.Height = CInt(objRO.Height * m_dblZoomH)
                                    objRO.Width = CInt(objRO.Width * m_dblZoomW)
                                Catch ex As System.Exception
                                    Select Case MsgBox("The report objects in the current version of the tool'" & objRO.Kind.ToString & "'It does not support." & vbCrLf _
                                                        & "Document:" & Doc.Name & vbCrLf _
                                                        & "Section:" & objSec.Name & vbCrLf _
                                                        & "Object:" & objRO.Name & vbCrLf _
                                                        & "Do you want to continue this still processing?" & vbCrLf, MsgBoxStyle.YesNo, "Confirmation")
                                        Case MsgBoxResult.No
                                            ' Exit Sub leaves only the current call. In a
                                            ' subreport call the parent goes on over its remaining
                                            ' objects, and only m_blnCancel records the No.
                                            Me.m_blnCancel = True
                                            Exit Sub
                                    End Select
                                End Try

                                If intYMaxSec < objRO.Top + objRO.Height Then
                                    intYMaxSec = objRO.Top + objRO.Height
                                End If
                            Case Else
                                'Size change
                                RefreshSts("オブジェクト:" & objRO.Name)
                                Try
                                    objRO.Top = CInt(objRO.Top * m_dblZoomH)
                                    objRO.Left = CInt(objRO.Left * m_dblZoomW)
                                    objRO.Height = CInt(objRO.Height * m_dblZoomH)
                                    objRO.Width = CInt(objRO.Width * m_dblZoomW)
                                Catch ex As System.Exception
                                    Select Case MsgBox("The report objects in the current version of the tool'" & objRO.Kind.ToString & "'It does not support." & vbCrLf _
                                                    & "Document:" & Doc.Name & vbCrLf _
                                                    & "Section:" & objSec.Name & vbCrLf _
                                                    & "Object:" & objRO.Name & vbCrLf _
                                                    & "Do you want to continue this still processing?" & vbCrLf, MsgBoxStyle.YesNo, "Confirmation")
                                        Case MsgBoxResult.No
                                            Me.m_blnCancel = True
                                            Exit Sub
                                    End Select
                                End Try
                                If intYMaxSec < objRO.Top + objRO.Height Then
                                    intYMaxSec = objRO.Top + objRO.Height
                                End If
                        End Select
                    Catch exROSize As System.Exception
                        m_strErrMsgRow = exROSize.Message
                        Select Case MsgBox(m_strErrMsgRow _
                                            & vbCrLf _
                                            & "Document:" & Doc.Name & vbCrLf _
                                            & "Section:" & objSec.Name & vbCrLf _
                                            & "Object:" & objRO.Name & vbCrLf _
                                            & "Do you want to continue this still processing?" & vbCrLf, MsgBoxStyle.YesNo, "Confirmation")
                            Case MsgBoxResult.No
                                Me.m_blnCancel = True
                                Exit Sub
                        End Select
                    End Try
                Next objRO

                'The processing of a section
                intYSub = CInt(objSec.Height * m_dblZoomH)
                ' The scaled height is tried first: 2000 at a ratio of 0.8 gives 1600. If the
                ' section rejects it, intYMaxSec is used instead. For example, a text at Top 1200
                ' and Height 300 with single top and bottom borders gives 1200 + 300 + 40 + 40 =
                ' 1580. If that also throws, the section handler asks the user.
                Try
                    objSec.Height = intYSub
                Catch ex As System.Exception
                    'Before the lowest object which you go on in the section, anything can not secure a height
                    'Do not fix a height
                    objSec.Height = intYMaxSec
                End Try
            Catch exSec As System.Exception
                m_strErrMsgRow = exSec.Message
                Select Case MsgBox(m_strErrMsgRow _
                                    & vbCrLf _
                                    & "Document:" & Doc.Name & vbCrLf _
                                    & "Section:" & objSec.Name & vbCrLf _
                                    & "Do you want to continue this still processing?" & vbCrLf, MsgBoxStyle.YesNo, "Confirmation")
                    Case MsgBoxResult.No
                        Me.m_blnCancel = True
                        Exit Sub
                End Select
            End Try
        Next objSec
    End Sub
    ''' <summary>
    ''' Creation of the file which cuts out the Zoom rate
    ''' </summary>
    ''' <param name="strFileIn">Former file name</param>
    ''' <returns>Ex-post facto file name</returns>
    ''' <remarks></remarks>
    Private Function GetFileNewPath(ByVal strFileIn As String) As String
        ' The output name is txtPrefixLeft + base name + txtPrefixRight + original extension.
        ' C:\r\sales.rpt with "A_" and "_x" gives C:\r\A_sales_x.rpt. With rdoOutAuto checked and
        ' both affixes empty, the result equals strFileIn. An empty txtOutPath leaves only the
        ' file name.
        Dim strFileNew As String = String.Empty
        If Me.rdoOutAuto.Checked = True Then
            '' File produced place maintenance in the same folder as the original
            strFileNew = Path.GetDirectoryName(strFileIn)
        Else
            strFileNew = Me.txtOutPath.Text
        End If
        strFileNew = Path.Combine(strFileNew _
                                    , Me.txtPrefixLeft.Text _
                                    & Path.GetFileNameWithoutExtension(strFileIn) _
                                    & Me.txtPrefixRight.Text _
                                    & Path.GetExtension(strFileIn))
        Return strFileNew
    End Function
    ''' <summary>
    ''' Calculation of Font′of scale(Caching possible)
    ''' </summary>
    ''' <param name="objFnt">As for original font</param>
    ''' <param name="hshFtSz">font scale table</param>
    ''' <remarks></remarks>
    Private Function GetNewFont(ByRef objFnt As System.Drawing.Font _
                                    , ByRef hshFtSz As Hashtable _
                                    , ByRef dblZoomW As Double) As System.Drawing.Font

        ' The Hashtable returns Nothing for a missing key. Fonts equal in name, size, style, unit
        ' and charset share one cached result, so the measuring loop runs once per distinct font.
        Dim fntNew As System.Drawing.Font = DirectCast(hshFtSz.Item(objFnt), Font)
        If fntNew Is Nothing Then
            RefreshSts("Font size calculation in...")
            fntNew = DirectCast(objFnt.Clone, System.Drawing.Font)
            Dim sngSize As Single
            ' Each size tried replaces the font before it, which is then disposed.
            Dim fntOld As System.Drawing.Font
            Dim sngWidthVal As Single = MeasureWidth(fntNew)
            Dim sngFntWidth As Single = CSng(sngWidthVal * dblZoomW)

            '' Once decrease the size
            sngSize = fntNew.Size
            ' The size moves in steps of 0.1 until m_strBaseString measures at the target width,
            ' which is the original width times dblZoomW. When shrinking, the size is kept at 0.1
            ' or more.
            If dblZoomW < 1 Then
                Do While sngWidthVal > sngFntWidth
                    sngSize = CSng(sngSize - 0.1)
                    If sngSize < 0 Then
                        sngSize = 0.1
                    End If
                    fntOld = fntNew
                    fntNew = New Font(fntNew.Name, sngSize, fntNew.Style, fntNew.Unit, fntNew.GdiCharSet)
                    fntOld.Dispose()
                    sngWidthVal = MeasureWidth(fntNew)
                Loop
            Else
                Do While sngWidthVal <= sngFntWidth
                    sngSize = CSng(sngSize + 0.1)
                    fntOld = fntNew
                    fntNew = New Font(fntNew.Name, sngSize, fntNew.Style, fntNew.Unit, fntNew.GdiCharSet)
                    fntOld.Dispose()
                    sngWidthVal = MeasureWidth(fntNew)
                Loop
                ' Growing stops at the first size wider than the target, so one step is taken
                ' back. For example, with a base width of 100 at a ratio of 1.2, the result is the
                ' last size that measures 120 or less.
                fntOld = fntNew
                fntNew = New Font(fntNew.Name, CSng(sngSize - 0.1), fntNew.Style, fntNew.Unit, fntNew.GdiCharSet)
                fntOld.Dispose()
            End If
            hshFtSz.Add(objFnt, fntNew)
        End If
        Return fntNew
    End Function
    ''' <summary>
    ''' Acquisition of unit height of stroke line
    ''' </summary>
    ''' <param name="objStyle">LineStyle</param>
    ''' <remarks>The stroke line width is treated as unification 2px</remarks>
    Private Function GetBorderHeight(ByVal objStyle As LineStyle) As Integer
        Select Case objStyle
            Case LineStyle.NoLine
                Return 0
            Case LineStyle.SingleLine
                ' A single, dashed or dotted border counts 40. A double border counts twice that,
                ' 80. No line and unknown styles add nothing.
                Return 40 'One oval size may (length of one side)
            Case LineStyle.DashLine
                Return 40
            Case LineStyle.DotLine
                Return 40
            Case LineStyle.DoubleLine
                Return 80
            Case Else
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' The processing of the addition file
    ''' </summary>
    ''' <param name="strFiles"></param>
    ''' <remarks></remarks>
    Private Sub GrdAddFiles(ByVal strFiles As String())
        ' Any exception, such as an .rpt that fails to load, ends the batch with its message.
        ' Rows added before it stay, and Finally always restores the cursor.
        Dim repDoc As ReportDocument = Nothing
        Try
            Dim blnAdd As Boolean
            Dim intSel As Integer
            Dim intCountA, intSubreportCount As Integer             'Counter
            Dim strPaperOrientation, strPaperSize As String  'Work

            'Review
            Me.Grd.SelectedIndices.Clear()
            Me.Refresh()
            '#Self isolated display I do not act
            Cursor.Current = Cursors.WaitCursor

            blnAdd = False
            ' Only names ending in .rpt, in any case, are taken.
            For Each strFne As String In strFiles

                '' The file which passes is recruited as a task file to be compared on the extension
                If Path.GetExtension(strFne).ToLower = ".rpt" Then
                    Cursor.Current = Cursors.WaitCursor
                    intSel = -1
                    For intCountA = 0 To (Me.Grd.Items.Count) - 1
                        ' Column 1 holds the full path. A name equal to an existing row, ignoring
                        ' case, is not loaded again, and its row is selected instead.
                        If Me.Grd.Items(intCountA).SubItems(1).Text.ToLower = strFne.ToLower Then
                            intSel = intCountA
                            Exit For
                        End If
                    Next

                    '' It is execution of add if it is not overlapped
                    If intSel = -1 Then
                        'Preliminary look-up
                        RefreshSts("It is preload the report""" & strFne & """")
                        ' The report is opened only to read its paper settings and subreport
                        ' count. It is closed and disposed before the row is added.
                        repDoc = New ReportDocument()
                        repDoc.Load(strFne)

                        'Paper Isolation of the size and direction
                        RefreshSts("It is in the process of obtaining its current paper information""" & strFne & """")

                        strPaperSize = String.Empty                     'Paper size
                        ' A default paper size is m_defPrt's paper kind, marked (Default). The
                        ' text is then cut to its last dot-separated part, upper-cased and
                        ' stripped of PAPER, so the name PaperA4 becomes A4. Column 2 then shows
                        ' it joined with the orientation, as in A4/Landscape.
                        If repDoc.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.DefaultPaperSize Then
                            strPaperSize = Me.m_defPrt.PrinterSettings.DefaultPageSettings.PaperSize.Kind.ToString & "(Default)"
                        Else
                            strPaperSize = repDoc.PrintOptions.PaperSize.ToString
                        End If
                        '' Change the specified form to simplification
                        strPaperSize = strPaperSize.Split(CChar(".")).Last.ToUpper.Replace("PAPER", "")

                        strPaperOrientation = String.Empty               'Page orientation
                        ' A default orientation is read from m_defPrt's landscape flag. Any value
                        ' other than Landscape or the default is shown as Portrait.
                        If repDoc.PrintOptions.PaperOrientation = PaperOrientation.DefaultPaperOrientation Then
                            If Me.m_defPrt.PrinterSettings.DefaultPageSettings.Landscape Then
                                strPaperOrientation = "Landscape(Default)"
                            Else
                                strPaperOrientation = "Portrait(Default)"
                            End If
                        ElseIf repDoc.PrintOptions.PaperOrientation = PaperOrientation.Landscape Then
                            strPaperOrientation = "Landscape"
                        Else
                            strPaperOrientation = "Portrait"
                        End If

                        ''Size Concatenation of letter way
                        strPaperOrientation = strPaperSize & "/" & strPaperOrientation

                        ''Information on the subreport
                        intSubreportCount = repDoc.Subreports.Count

                        ''Closure
                        repDoc.Close()
                        repDoc.Dispose()
                        repDoc = Nothing

                        ''Add
                        Me.Grd.Items.Add( _
                            New ListViewItem( _
                                New String(7) _
                                {String.Empty _
                                , strFne _
                                , strPaperOrientation _
                                , CStr(intSubreportCount) _
                                , String.Empty _
                                , String.Empty _
                                , String.Empty _
                                , String.Empty}))

                        ''No rearrangement
                        GrdRenumber(Me.Grd.Items.Count - 1)

                        'Address of the subsequent file read dialog
                        Me.m_ofd.InitialDirectory = System.IO.Path.GetDirectoryName(strFne)

                        ' The new last row is selected below, the same way a duplicate file's
                        ' existing row is.
                        intSel = Me.Grd.Items.Count - 1
                    End If
                    Me.Grd.SelectedIndices.Add(intSel)

                    ' This is set for duplicates too, so the warning appears only when no .rpt
                    ' name was given.
                    blnAdd = True
                End If
            Next

            Me.Grd.Select()
            RefreshSts("")
            If blnAdd = False Then
                MsgBox("Extension Please include "".rpt"" the Crystal report file one or more even at the lowest.", MsgBoxStyle.OkOnly, "Confirmation")
            End If

            '2008.11.04
            If Me.Grd.Items.Count = 1 Then
                ' Section selection is offered only when exactly one file is listed. With any
                ' other count the check and the list are cleared, so ReSizeObjects does not filter
                ' by a list built for another file.
                Me.chkSection.Enabled = True
            Else
                Me.chkSection.Enabled = False
                Me.chkSection.Checked = False
                Me.lstSection.Items.Clear()
            End If

        Catch ex As Exception
            ' The report that failed to load or to be read is released.
            If repDoc IsNot Nothing Then repDoc.Dispose()
            MsgBox(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' The re-numbering
    ''' </summary>
    ''' <param name="intRowSt">Re-numbering start rate</param>
    ''' <remarks>As for the renumbering top</remarks>
    Private Sub GrdRenumber(Optional ByVal intRowSt As Integer = 0)
        Dim intCount As Integer

        ' Column 0 gets the 1-based position from intRowSt on. The default of 0 renumbers every
        ' row, and after an add only the new last row changes.
        For intCount = intRowSt To Me.Grd.Items.Count - 1
            Me.Grd.Items.Item(intCount).SubItems(0).Text = CStr(intCount + 1)
        Next
    End Sub
    ''' <summary>
    ''' String character encryption
    ''' </summary>
    ''' <param name="sourceString">Original character string (Plain-text)</param>
    ''' <param name="password">The key string which encrypts</param>
    ''' <returns>Character string after the encryption</returns>
    ''' <remarks></remarks>
    Private Function GetEncryptString(ByVal sourceString As String, ByVal password As String) As String
        ' The UTF-8 bytes of sourceString are encrypted with RijndaelManaged at its default
        ' settings (256-bit key, 128-bit block, CBC, PKCS7) and returned as Base64. Padding always
        ' adds 1 to 16 bytes, so 5 bytes of text give one 16-byte block, or 24 Base64 characters,
        ' and an empty string gives the same length.
        Dim key() As Byte
        Dim vector() As Byte
        Dim plaintextBytes() As Byte
        Dim ciphertextBytes() As Byte

        'It is RijndaelManaged object generation and the setting of the key and vector
        Dim rm As New RijndaelManaged()
        key = Nothing
        vector = Nothing
        ' rm.KeySize and rm.BlockSize are in bits, 256 and 128 by default. GenerateKeyFromPassword
        ' receives them along with the password to produce key and vector.
        GenerateKeyFromPassword(password, rm.KeySize, key, rm.BlockSize, vector)
        rm.Key = key
        rm.IV = vector

        'Encryption execution
        'Transform sourceString to an array of bytes
        plaintextBytes = Encoding.UTF8.GetBytes(sourceString)

        'The encryption object is generated
        Dim encryptor As ICryptoTransform = rm.CreateEncryptor()

        'It is execution of the encryption
        'It removes the array of the encryption target of byte and the start location and of the end location
        'The array of the byte after the encryption is returned
        ciphertextBytes = encryptor.TransformFinalBlock(plaintextBytes, 0, plaintextBytes.Length)

        'Resources Liberation
        encryptor.Dispose()

        'Returns string which changed the array of the byte after the encryption to Base64String 
        Return Convert.ToBase64String(ciphertextBytes)
    End Function
    ''' <summary>
    ''' String character decryption
    ''' </summary>
    ''' <param name="sourceString">Character string after the encryption (Base64)</param>
    ''' <param name="password">The key string it was encrypted with</param>
    ''' <returns>Original character string (Plain-text)</returns>
    ''' <remarks></remarks>
    Private Function GetDecryptString(ByVal sourceString As String, ByVal password As String) As String
        Dim key() As Byte = Nothing
        Dim vector() As Byte = Nothing

        'The same key and vector as GetEncryptString for the same password
        Dim rm As New RijndaelManaged()
        GenerateKeyFromPassword(password, rm.KeySize, key, rm.BlockSize, vector)
        rm.Key = key
        rm.IV = vector

        'It is execution of the decryption
        Dim ciphertextBytes() As Byte = Convert.FromBase64String(sourceString)
        Dim decryptor As ICryptoTransform = rm.CreateDecryptor()
        Dim plaintextBytes() As Byte = decryptor.TransformFinalBlock(ciphertextBytes, 0, ciphertextBytes.Length)
        decryptor.Dispose()

        Return Encoding.UTF8.GetString(plaintextBytes)
    End Function
    ''' <summary>
    ''' The key and vector made from the password
    ''' </summary>
    ''' <param name="password">The key string</param>
    ''' <param name="keySize">Key size in bits</param>
    ''' <param name="key">The key made</param>
    ''' <param name="blockSize">Block size in bits</param>
    ''' <param name="iv">The vector made</param>
    ''' <remarks>The same password always gives the same key and vector.</remarks>
    Private Sub GenerateKeyFromPassword(ByVal password As String, ByVal keySize As Integer, ByRef key() As Byte, ByVal blockSize As Integer, ByRef iv() As Byte)
        Dim salt As Byte() = Encoding.UTF8.GetBytes("TaroExample")
        Dim deriveBytes As New Rfc2898DeriveBytes(password, salt)
        deriveBytes.IterationCount = 1000

        key = deriveBytes.GetBytes(keySize \ 8)
        iv = deriveBytes.GetBytes(blockSize \ 8)
    End Sub
End Class
