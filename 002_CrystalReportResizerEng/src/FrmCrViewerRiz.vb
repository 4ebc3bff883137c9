Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms

''' <summary>
''' Shows a report before conversion beside the report after it.
''' </summary>
Public Class FrmCrViewerRiz

    Private Sub FrmCrViewer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing only hides the form, so the instance is reused for the next preview.
        e.Cancel = True
        Me.Hide()
    End Sub

    Private m_strSvrName As String
    Private m_strDbName As String
    Private m_strUsrName As String
    Private m_strPassword As String

    ''' <summary>
    ''' The left viewer shows strOldPath. The right one shows rptDoc when one is handed in, with
    ''' strNewPath as its caption, else the file at strNewPath. An empty path shows nothing.
    ''' </summary>
    Public Sub Preview(ByVal strOldPath As String, _
                       ByVal strNewPath As String, _
                       ByVal strSvrName As String, _
                       ByVal strDbName As String, _
                       ByVal strUsrName As String, _
                       ByVal strPassword As String, _
                       ByVal rptDoc As ReportDocument)
        Try
            Cursor.Current = Cursors.WaitCursor

            ' Kept so that dropped files reuse the same logon.
            m_strSvrName = strSvrName
            m_strDbName = strDbName
            m_strUsrName = strUsrName
            m_strPassword = strPassword

            ShowReport(crvBefore, GetRptDoc(strOldPath), strOldPath)
            If rptDoc Is Nothing Then rptDoc = GetRptDoc(strNewPath)
            ShowReport(crvAfter, rptDoc, strNewPath)

            Cursor.Current = Cursors.Default
            Me.Show()
        Catch ex As Exception
            Beep()
            MessageBox.Show(ex.Message, "Confirmation")
        End Try
    End Sub

    Private Sub ShowReport(ByVal crv As CrystalReportViewer, ByVal rptDoc As ReportDocument, ByVal strCaption As String)
        ' The old report is closed and disposed first; with no new report the viewer stays empty.
        If crv.ReportSource IsNot Nothing Then
            With CType(crv.ReportSource, ReportDocument)
                .Close()
                .Dispose()
            End With
            crv.ReportSource = Nothing
        End If
        If rptDoc Is Nothing Then Exit Sub

        ' Logon is applied only when user and password are both non-blank, and server and
        ' database only when both are given.
        If (m_strUsrName.Trim <> String.Empty) AndAlso (m_strPassword.Trim <> String.Empty) Then
            If (m_strDbName.Trim <> String.Empty) AndAlso (m_strSvrName.Trim <> String.Empty) Then
                rptDoc.SetDatabaseLogon(m_strUsrName, m_strPassword, m_strSvrName, m_strDbName)
            Else
                rptDoc.SetDatabaseLogon(m_strUsrName, m_strPassword)
            End If
        End If

        crv.ReportSource = rptDoc
        crv.Zoom(2)
        CType(crv.Controls(0).Controls(0), TabControl).TabPages(0).Text = strCaption
    End Sub

    Public Function GetRptDoc(ByVal strFileName As String) As ReportDocument
        Dim rptDoc As ReportDocument = Nothing
        ' An empty name returns Nothing silently; a missing file shows a message, then returns
        ' Nothing.
        If strFileName <> String.Empty Then
            If File.Exists(strFileName) = False Then
                MessageBox.Show("The file does not exist." & vbNewLine & strFileName, "Confirmation")
            Else
                rptDoc = New ReportDocument
                Try
                    rptDoc.Load(strFileName)
                Catch
                    ' A file that is not a readable report is released before the error goes on.
                    rptDoc.Dispose()
                    Throw
                End Try
            End If
        End If
        Return rptDoc
    End Function

    Private Sub Crv_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles crvBefore.DragEnter, crvAfter.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub Crv_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles crvBefore.DragDrop, crvAfter.DragDrop
        Dim strFileName() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        ' Only the first dropped file is previewed, in the viewer it was dropped on.
        Try
            ShowReport(CType(sender, CrystalReportViewer), GetRptDoc(strFileName(0)), strFileName(0))
        Catch ex As Exception
            Beep()
            MessageBox.Show(ex.Message, "Confirmation")
        End Try
    End Sub
End Class
