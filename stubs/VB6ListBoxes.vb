' Stand-in for the VB6 compatibility library's DriveListBox, DirListBox and FileListBox
' (Microsoft.VisualBasic.Compatibility.VB6), which is not to be had here. They list this machine's
' drives, folders and files for real, with only the members and events that the program uses.
' Paths may be given with backslashes; on this system they are read as folder separators.
Imports System.IO

Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Class DriveListBox
        Inherits ComboBox

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            Items.AddRange(Environment.GetLogicalDrives())
            SelectedIndex = DriveIndex(Environment.CurrentDirectory)
        End Sub

        ''' <summary>
        ''' The selected drive. Setting a drive, or a path on it, selects it; anything else throws.
        ''' </summary>
        Public Property Drive As String
            Get
                Return CStr(SelectedItem)
            End Get
            Set(ByVal value As String)
                Dim i As Integer = DriveIndex(value)
                If i < 0 Then Throw New IOException("Device unavailable: " & value)
                SelectedIndex = i
            End Set
        End Property

        ''' <summary>
        ''' The index of the drive that holds PathOnDrive: the longest drive root it starts with.
        ''' </summary>
        Private Function DriveIndex(ByVal PathOnDrive As String) As Integer
            Dim p As String = DirListBox.FullPath(PathOnDrive).ToLower
            Dim Found As Integer = -1
            For i As Integer = 0 To Items.Count - 1
                Dim Root As String = DirListBox.FullPath(CStr(Items(i))).ToLower
                If p = Root OrElse p.StartsWith(Root.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar) Then
                    If Found < 0 OrElse Root.Length > CStr(Items(Found)).Length Then Found = i
                End If
            Next
            Return Found
        End Function
    End Class

    Public Class DirListBox
        Inherits ListBox

        ''' <summary>
        ''' Raised when Path changes.
        ''' </summary>
        Public Event Change As EventHandler

        Private mPath As String = Environment.CurrentDirectory
        ' The full path of each item: the open folder's parents, the open folder, then its
        ' subfolders.
        Private Dirs As New List(Of String)
        Private CurrentIndex As Integer

        Public Sub New()
            Fill()
        End Sub

        ''' <summary>
        ''' A path as this system writes it, with backslashes read as separators and no trailing
        ''' separator but on a root.
        ''' </summary>
        Friend Shared Function FullPath(ByVal p As String) As String
            If IO.Path.DirectorySeparatorChar = "/"c Then p = p.Replace("\"c, "/"c)
            p = IO.Path.GetFullPath(p)
            Dim Root As String = IO.Path.GetPathRoot(p)
            If p.Length > Root.Length Then p = p.TrimEnd(IO.Path.DirectorySeparatorChar)
            Return p
        End Function

        Public Property Path As String
            Get
                Return mPath
            End Get
            Set(ByVal value As String)
                Dim p As String = FullPath(value)
                If Not Directory.Exists(p) Then Throw New DirectoryNotFoundException("Path not found: " & value)
                If p = mPath Then Return
                mPath = p
                Fill()
                RaiseEvent Change(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' As in VB6: -1 is the open folder, 0 to DirListCount - 1 its subfolders, -2 its parent.
        ''' </summary>
        Public Function DirList(ByVal Index As Integer) As String
            Return Dirs(CurrentIndex + 1 + Index)
        End Function

        Public ReadOnly Property DirListIndex As Integer
            Get
                Return SelectedIndex - CurrentIndex - 1
            End Get
        End Property

        Public ReadOnly Property DirListCount As Integer
            Get
                Return Dirs.Count - CurrentIndex - 1
            End Get
        End Property

        ''' <summary>
        ''' Reads the folder again, as VB6's Refresh does; the framework's own repaints do not.
        ''' </summary>
        Public Shadows Sub Refresh()
            Fill()
            MyBase.Refresh()
        End Sub

        Private Sub Fill()
            Dirs.Clear()
            Dim d As DirectoryInfo = New DirectoryInfo(mPath)
            While d IsNot Nothing
                Dirs.Insert(0, d.FullName)
                d = d.Parent
            End While
            CurrentIndex = Dirs.Count - 1
            Dim Subs As New List(Of String)
            Try
                Subs.AddRange(Directory.GetDirectories(mPath))
            Catch ex As UnauthorizedAccessException
            End Try
            Subs.Sort(StringComparer.OrdinalIgnoreCase)
            Dirs.AddRange(Subs)
            BeginUpdate()
            Items.Clear()
            For i As Integer = 0 To Dirs.Count - 1
                Dim Name As String = IO.Path.GetFileName(Dirs(i))
                Items.Add(If(Name = "", Dirs(i), Name))
            Next
            SelectedIndex = CurrentIndex
            EndUpdate()
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            If SelectedIndex >= 0 Then Path = Dirs(SelectedIndex)
        End Sub
    End Class

    Public Class FileListBox
        Inherits ListBox

        Private mPath As String = Environment.CurrentDirectory
        Private mPattern As String = "*.*"
        Private mHidden As Boolean

        Public Sub New()
            Fill()
        End Sub

        Public Property Path As String
            Get
                Return mPath
            End Get
            Set(ByVal value As String)
                Dim p As String = DirListBox.FullPath(value)
                If Not Directory.Exists(p) Then Throw New DirectoryNotFoundException("Path not found: " & value)
                mPath = p
                Fill()
            End Set
        End Property

        ''' <summary>
        ''' One or more wildcards separated by semicolons, matched without regard to case.
        ''' </summary>
        Public Property Pattern As String
            Get
                Return mPattern
            End Get
            Set(ByVal value As String)
                mPattern = value
                Fill()
            End Set
        End Property

        ''' <summary>
        ''' Whether hidden files are listed too.
        ''' </summary>
        Public Property Hidden As Boolean
            Get
                Return mHidden
            End Get
            Set(ByVal value As Boolean)
                mHidden = value
                Fill()
            End Set
        End Property

        ''' <summary>
        ''' The name of the selected file, without its folder; "" when none is selected.
        ''' </summary>
        Public ReadOnly Property FileName As String
            Get
                If SelectedIndex < 0 Then Return ""
                Return CStr(SelectedItem)
            End Get
        End Property

        ''' <summary>
        ''' Reads the folder again, as VB6's Refresh does; the framework's own repaints do not.
        ''' </summary>
        Public Shadows Sub Refresh()
            Fill()
            MyBase.Refresh()
        End Sub

        Private Sub Fill()
            Dim Patterns() As String = mPattern.ToLower.Split(";"c)
            Dim Names As New List(Of String)
            Try
                For Each f As String In Directory.GetFiles(mPath)
                    Dim Name As String = IO.Path.GetFileName(f)
                    If Not mHidden AndAlso (File.GetAttributes(f) And FileAttributes.Hidden) <> 0 Then Continue For
                    For Each p As String In Patterns
                        If Name.ToLower Like p.Trim Then
                            Names.Add(Name)
                            Exit For
                        End If
                    Next
                Next
            Catch ex As IOException
            Catch ex As UnauthorizedAccessException
            End Try
            Names.Sort(StringComparer.OrdinalIgnoreCase)
            Items.Clear()
            Items.AddRange(Names.ToArray())
        End Sub
    End Class
End Namespace
