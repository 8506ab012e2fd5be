' Fills the settings form's combo boxes when it loads, taking the language lists from
' languages.txt and defaulting each box to its first entry.
Imports System.IO

Public Class frmSettings
    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Load the items of combo boxes
        Me.cbSettingsScope.Items.Add("This project Only")
        Me.cbSettingsScope.Items.Add("All Projects of This Type")
        Me.cbSettingsScope.Items.Add("All Projects in This Language")
        Me.cbSettingsScope.Items.Add("All Projects")
        Me.cbSettingsScope.SelectedIndex = 0

        ' The relative path resolves against the process's current working directory, and a
        ' missing file throws before any language is added.
        Dim languages() As String = File.ReadAllLines("languages.txt")
        ' Starts at index 3, so the file's first three lines never become choices.
        For i = 3 To languages.Length - 1
            If languages(i) <> "" Then
                Me.cbProjectLanguage.Items.Add(languages(i))
                Me.cbEZTranscribeLanguage.Items.Add(languages(i))
            End If
        Next i
        ' If no non-blank line follows those three, both language lists stay empty and setting
        ' index 0 throws.
        Me.cbProjectLanguage.SelectedIndex = 0
        Me.cbEZTranscribeLanguage.SelectedIndex = 0
        Me.cbProjectType.Items.Add("Market Research (FGD/IDI/HV)")
        Me.cbProjectType.Items.Add("Seminar/Conference/Meeting")
        Me.cbProjectType.SelectedIndex = 0

    End Sub
End Class
