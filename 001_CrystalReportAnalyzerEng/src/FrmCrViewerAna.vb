' Loads a Crystal Reports file into the viewer control crv and shows the form. Preview first
' closes and disposes any report already in the viewer, then gets a new document from GetRptDoc.
' It applies database logon when credentials are given and puts the file path on the viewer's
' first tab. Preview keeps the connection values in fields, so a file dropped onto the viewer is
' previewed with the same logon. Closing only hides the form, so the same instance can be reused.
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Windows.Forms

Public Class FrmCrViewerAna

    ''' <summary>
    ''' Cancelling the close and hiding keeps this instance and its viewer alive, so Preview can be
    ''' called on it again.
    ''' </summary>
    Private Sub FrmCrViewer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = True
        Me.Hide()
    End Sub


    ''' <summary>
    ''' These hold the logon values from the last Preview that got past loading; Crv_DragDrop passes
    ''' them back in.
    ''' </summary>
    Private m_strSvrName As String
    Private m_strDbName As String
    Private m_strUsrName As String
    Private m_strPassword As String

    Public Sub Preview(ByVal strFileName As String, _
                       ByVal strSvrName As String, _
                       ByVal strDbName As String, _
                       ByVal strUsrName As String, _
                       ByVal strPassword As String)

        Try

            Cursor.Current = Cursors.WaitCursor

            ' This is read before the report is loaded, so the check after loading can turn visual
            ' styles back on if they went off in between.
            Dim Renderflag As Boolean = Application.RenderWithVisualStyles


            ' The old report is closed and disposed before it is replaced, so its file and
            ' database resources are released.
            If crv.ReportSource IsNot Nothing Then

                With CType(crv.ReportSource, ReportDocument)

                    .Close()
                    .Dispose()

                End With

                crv.ReportSource = Nothing

            End If

            Dim rptDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument = GetRptDoc(strFileName)


            ' GetRptDoc returns Nothing for an empty name or a missing file; the viewer then keeps
            ' no report, but the form is still shown.
            If Not rptDoc Is Nothing Then


                '「DSNを新しく設定する場合
                If (strUsrName.Trim <> String.Empty) AndAlso (strPassword.Trim <> String.Empty) Then

                    ' Server and database are passed only as a pair; if either is blank, only the
                    ' user and password are set.
                    If (strDbName.Trim <> String.Empty) AndAlso (strSvrName.Trim <> String.Empty) Then
                        '「DSN名を変更する場合
                        rptDoc.SetDatabaseLogon(strUsrName, strPassword, strSvrName, strDbName)
                    Else
                        rptDoc.SetDatabaseLogon(strUsrName, strPassword)
                    End If

                End If


                crv.ReportSource = rptDoc
                crv.Zoom(2)
                ' Relies on the viewer's first nested control being a TabControl; otherwise the
                ' cast throws and the Catch below shows its message.
                CType(crv.Controls(0).Controls(0), TabControl).TabPages(0).Text = strFileName

            End If

            If Not Renderflag = Application.RenderWithVisualStyles Then

                ' Styles are re-enabled only when they were on before and are now off; if they
                ' were turned on, nothing is changed.
                If Renderflag Then
                    Application.VisualStyleState = Windows.Forms.VisualStyles.VisualStyleState.ClientAndNonClientAreasEnabled
                End If

            End If

            Cursor.Current = Cursors.Default

            ' An exception jumps straight to Catch, so these are stored only after the report has
            ' been loaded and assigned.
            m_strSvrName = strSvrName
            m_strDbName = strDbName
            m_strUsrName = strUsrName
            m_strPassword = strPassword

            Me.Show()

        Catch ex As Exception
            ' Any failure ends here, including load errors that GetRptDoc rethrows, and the form
            ' is not shown.
            Beep()
            MessageBox.Show(ex.Message, "Confirmation")
        End Try

    End Sub

    ''' <summary>
    ''' This returns a loaded document that the caller must close and dispose. It returns Nothing
    ''' for an empty name, and also for a missing file after telling the user.
    ''' </summary>
    Public Function GetRptDoc(ByVal strFileName As String) As CrystalDecisions.CrystalReports.Engine.ReportDocument

        Dim rptDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing


        If strFileName <> String.Empty Then

            If File.Exists(strFileName) = False Then
                MessageBox.Show("The file does not exist." & vbNewLine & strFileName, "Confirmation")
            Else

                rptDoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument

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


    Private Sub Crv_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles crv.DragEnter

        ' Only file drops are accepted, with the copy effect.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub


    Private Sub Crv_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles crv.DragDrop

        Dim strFileName() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        ' Only the first of the dropped files is previewed.
        Preview(strFileName(0), m_strSvrName, m_strDbName, m_strUsrName, m_strPassword)

    End Sub
End Class
