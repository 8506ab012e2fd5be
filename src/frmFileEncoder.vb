''' <summary>
''' Makes a protected package (.ezt) of a media file with EncodeFile. The package password is two
''' characters, as DecodeFile reads it back.
''' </summary>
Public Class frmFileEncoder

    Private Sub frmFileEncoder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Starts from the file highlighted in the main window's list.
        txtFile.Text = Form1.FileAndPath
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' EncodeFile splits folder and name at the last backslash, as FileAndPath writes them.
            txtFile.Text = IO.Path.GetDirectoryName(OpenFileDialog1.FileName) & "\" & IO.Path.GetFileName(OpenFileDialog1.FileName)
        End If
    End Sub

    Private Sub btnEncode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEncode.Click
        If EncodeFile(txtFile.Text, txtPassword.Text) Then
            MsgBox("The package is made beside the file.")
        Else
            MsgBox("The package could not be made.")
        End If
    End Sub
End Class
