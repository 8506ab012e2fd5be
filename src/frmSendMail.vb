''' <summary>
''' Lets the user choose editors and mail them the document open in Form1's editor. Load fills the
''' checked list from editors.txt and pre-checks addresses saved in Pstr. Sending saves the editor's
''' text to D:, fills mail settings from GetMailInfo, stores the checked addresses back into Pstr
''' and starts the editor's background worker. The worker starts only when a file name is set and at
''' least one editor is checked.
''' </summary>
Public Class frmSendMail
    Public MailInfo As SendMailInfo
    ''' <summary>
    ''' The checked addresses joined with a trailing comma, such as "a@x,b@y,", rebuilt on each
    ''' send.
    ''' </summary>
    Public SentToAddresses As String
    Private Sub frmSendMail_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnSendMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendMail.Click
        EmailTheFile()
    End Sub
    Sub EmailTheFile()

        Try
            With Form1.EzPl1.Rtb1
                If .rtbFileName <> "" Then
                    .SendMailResult = False
                    .MailFileName = FileFromFullPath(.rtbFileName)
                    ' The copy goes to the root of D: under the name that FileFromFullPath
                    ' returns.
                    .MailFilePath = "D:\" & .MailFileName
                    .RichTextBox1.SaveFile(.MailFilePath)
                    MailInfo = GetMailInfo()
                    MailInfo.SendMailFile = .MailFilePath
                    ' A subject of "<FileName>" is replaced by that file name.
                    If MailInfo.SendMailSubject = "<FileName>" Then
                        MailInfo.SendMailSubject = .MailFileName
                    End If
                    SentToAddresses = ""
                    ' With no editor checked, nothing is stored or sent.
                    If CheckedListBox1.CheckedItems.Count > 0 Then
                        For i = 0 To CheckedListBox1.Items.Count - 1
                            If CheckedListBox1.GetItemChecked(i) Then
                                SentToAddresses = SentToAddresses & CheckedListBox1.Items.Item(i) & ","
                            End If
                        Next
                        ' Saving the list lets the next Load pre-check the same editors.
                        Pstr = SetProperty(Pstr, "SelectedEditors", SentToAddresses, True)
                        MailInfo.SendMailTo = SentToAddresses
                        Form1.EzPl1.Rtb1.MailInfo = MailInfo
                        ' RunWorkerAsync throws if the worker is still busy, and the Catch below
                        ' reports that in a message box.
                        .BackgroundWorker1.RunWorkerAsync()
                    Else
                        MsgBox("no selected item")
                    End If
                End If
            End With
        Catch ex As Exception
            MsgBox("Send Mail Form> Sub EmailTheFile> Error: " & ex.Message)
        End Try
    End Sub


    Private Sub frmSendMail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckedListBox1.Items.Clear()
        Dim EditorLines() As String
        Dim SavedEditors As String = GetProperty(Pstr, "SelectedEditors")
        Try
            ' A relative path, so it is resolved against the current directory. A missing file
            ' goes to the Catch and leaves the list empty.
            EditorLines = IO.File.ReadAllLines("editors.txt")
            ' Starting at index 2 skips the file's first two lines. Lines of three or fewer
            ' characters, or starting with "#", are skipped too.
            For i = 2 To EditorLines.Length - 1
                If EditorLines(i).Length > 3 And Strings.Left(EditorLines(i), 1) <> "#" Then
                    Dim itemIndex As Integer = CheckedListBox1.Items.Add(EditorLines(i))
                    ' The saved list is "a@x,b@y,", so an editor is pre-checked only when its
                    ' whole address is one of its entries.
                    If InStr("," & SavedEditors, "," & EditorLines(i) & ",") > 0 Then
                        CheckedListBox1.SetItemChecked(itemIndex, True)
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox("Send Mail Form Activated, Error: " & ex.Message)
        End Try
    End Sub

    Private Sub CheckedListBox1_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles CheckedListBox1.ItemCheck

    End Sub
End Class
