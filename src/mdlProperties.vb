''' <summary>
''' Keeps application settings as "name: value" lines in one text file and works on them as a single
''' string. When the module loads, the file path is chosen and the whole file is read into Pstr.
''' Callers look values up with GetProperty and change them with SetProperty, which returns the new
''' text and can also write it back to the file. An entry only matches after a CRLF, so a setting on
''' the file's first line is never found.
''' </summary>
Module mdlProperties
    Public PropertiesFile As String = GetPropertiesFile() 'does not use SetProperty for PFilename
    ''' <summary>
    ''' Must stay after PropertiesFile, because GetPStr reads that path while the module
    ''' initializes.
    ''' </summary>
    Public Pstr As String = GetPStr()
    Public Function CBool2(ByVal str As String) As Boolean ' as better version of CBool, returns false for empty strings, not error
        Try
            If str = "" Then Return False
            Return CBool(str)
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function GetPStr() As String
        Try
            Return System.IO.File.ReadAllText(PropertiesFile)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return ""
        End Try
    End Function
    Public Function GetPropertiesFile(Optional ByVal pFileName As String = "Properties.txt") As String
        Dim result As String
        Dim p1 As String = My.Application.Info.DirectoryPath & "\" & pFileName
        Dim p2 As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Sydedor\EZ Transcribe\" & pFileName
        Dim p3 As String = "c:\EZTProperties.txt"
        Try
            ' The Documents copy is preferred. The application-folder path is returned even if
            ' that file is missing, in which case GetPStr shows the error and returns "".
            If System.IO.File.Exists(p2) Then
                result = p2
            ElseIf System.IO.File.Exists(p3) Then
                result = p3
            Else
                result = p1
            End If
            Return result
        Catch ex As Exception
            MsgBox(ex.Message)
            Return ""
        End Try
    End Function
    Public Function SetProperty(ByVal Str As String, ByVal PropertyName As String, ByVal PropertyValue As Object, Optional ByVal SaveToFile As Boolean = False) As Object
        Dim StoredLine As String
        Dim Key As String
        Dim s() As String
        Dim resultStr As String
        If PropertyName = "" Then
            Return Str
        End If
        Dim pn As String = PropertyName.ToLower()
        PropertyValue = Trim(PropertyValue)
        Key = vbCrLf & pn & ": "
        ' The stored line as it stands, whatever the case of its name and the spaces before its
        ' value, as GetProperty reads it.
        Dim Found As Integer = InStr(LCase(Str), Key)
        ' Example: Str = "x" & vbCrLf & "Volume:  5" gives Found = 2 and StoredLine = "Volume:
        ' 5". That whole line is then replaced with "volume: 7", so the stored name becomes
        ' lowercase.
        StoredLine = Split(Mid(Str, Found + 2), vbCrLf)(0)
        resultStr = Str
        ReDim s(1)
        s(0) = vbCrLf & StoredLine
        s(1) = vbCrLf & pn & ": " & PropertyValue
        If Found < 1 Then
            resultStr = Str & vbCrLf & pn & ": " & PropertyValue
        Else
            ' Replace changes every line identical to StoredLine, not just the first.
            resultStr = Replace(Str, s(0), s(1))
        End If
        If SaveToFile Then
            Try
                System.IO.File.WriteAllText(PropertiesFile, resultStr)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        Return resultStr
    End Function
    Public Function GetProperty(ByVal Str As String, ByVal PN As String) As Object
        Dim f As Integer = InStr(Str.ToLower(), vbCrLf & PN.ToLower() & ":")
        Dim result As String
        Dim s As String
        Dim ErrorPosition As Integer = 0
        Try
            ErrorPosition = 1
            If f > 0 Then
                ErrorPosition = 2
                ' The search starts at f+1 so it skips the CRLF that begins the match.
                Dim e As Integer = InStr(f + 1, Str, vbCrLf)
                If e <= 0 Then
                    e = Str.Length + 1
                End If
                ErrorPosition = 3
                ' len2 is the length after the colon. Example: vbCrLf & "ab: 5" gives f=1, e=8,
                ' len2=2, so s=" 5" and the result is "5".
                Dim len2 As Integer = e - (f + PN.Length + 3)
                result = Mid(Str, f, e - f)
                s = Right(result, len2)
                ErrorPosition = 4
                Return Trim(s)
            Else
                ErrorPosition = 10
                Return ""
            End If
        Catch ex As Exception
            ' After the message, the function returns Nothing.
            MsgBox("GetProperty function error " & CStr(ErrorPosition) & ": " & ex.Message)
        End Try
    End Function
End Module
