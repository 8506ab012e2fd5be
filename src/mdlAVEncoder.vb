''' <summary>
''' Scrambles whole files into a byte layout with a short header and restores them, with a password
''' check on the way back. EncodeFile puts a header in front of the file bytes and runs
''' EncodeByteArray NOD times. The header is the password plus the last three characters of the
''' source path. DecodeFile runs DecodeByteArray NOD times, reads the header back, checks it with
''' IsPasswordValid2 and writes the remaining bytes under the stored extension. Each pass applies a
''' byte-swap stage (2), a five-block shuffle (3) and a four-block shuffle (4), and decoding undoes
''' them in reverse order; every stage keeps the length. The module fields NOD and
''' DecodedFileExtension are shared by these calls.
''' </summary>
Module mdlAVEncoder
    ''' <summary>
    ''' Number of encode or decode passes; EncodeFile and DecodeFile both read it, so a file only
    ''' restores correctly if the value is the same at both times.
    ''' </summary>
    Public NOD As Integer = 1
    ''' <summary>
    ''' Untyped, so it holds an Object; DecodeFile stores the extension of the last file it restored
    ''' here, and RemoveSecretFileName and DecodeFile's error handler read it back to rewrite
    ''' messages.
    ''' </summary>
    Public DecodedFileExtension = "mp3"

    ''' <summary>
    ''' Replaces the fixed working-folder prefix with "encodedFile"; only when that prefix was
    ''' present does it also turn "." plus the current DecodedFileExtension into ".ezt", so any
    ''' other string comes back unchanged.
    ''' </summary>
    Function RemoveSecretFileName(ByVal str As String) As String
        Dim HeaderPath As String
        Dim DecodedString As String
        HeaderPath = "C:\RECYCLER\system\sjm832\1."
        DecodedString = str
        DecodedString = Replace(DecodedString, HeaderPath, "encodedFile")
        If (DecodedString <> str) Then
            DecodedString = Replace(DecodedString, "." & DecodedFileExtension, ".ezt")
        End If
        RemoveSecretFileName = DecodedString
    End Function
    ''' <summary>
    ''' Undoes EncodeByteArray4: reads the Length Mod 4 remainder from the front, then four blocks
    ''' of Length \ 4 bytes, and rebuilds block 1, 2, 3, 4 with the remainder at the end. Example,
    ''' length 10: [8,9,0,1,4,5,2,3,6,7] gives remainder [8,9] and blocks [0,1],[4,5],[2,3],[6,7],
    ''' rebuilt as 0..9.
    ''' </summary>
    Function DecodeByteArray4(ByVal ByteArray() As Byte) As Byte()
        Dim BA As Integer
        Dim ANewArray() As Byte = ByteArray
        Dim SplitLength As Integer
        Dim AmodSplitLength As Integer
        Dim Split1 As Byte()
        Dim Split2 As Byte()
        Dim Split3 As Byte()
        Dim Split4 As Byte()
        Dim LastSplit As Byte()
        Try
            BA = ByteArray.Length
            SplitLength = BA \ 4
            AmodSplitLength = BA Mod 4
            ' With six or more bytes every block holds at least one byte; shorter arrays are
            ' returned as given.
            If (BA > 5) Then
                If (AmodSplitLength > 0) Then
                    ReDim LastSplit(AmodSplitLength - 1)
                End If
                ReDim Split1(SplitLength - 1)
                ReDim Split2(SplitLength - 1)
                ReDim Split3(SplitLength - 1)
                ReDim Split4(SplitLength - 1)
                If (AmodSplitLength > 0) Then
                    Array.ConstrainedCopy(ANewArray, 0, LastSplit, 0, AmodSplitLength)
                End If
                Array.ConstrainedCopy(ANewArray, AmodSplitLength, Split1, 0, SplitLength)
                ' The block at r+n goes into Split3 and the one at r+2n into Split2, swapping them
                ' back to undo the encoder's block 3 before block 2 order.
                Array.ConstrainedCopy(ANewArray, SplitLength + AmodSplitLength, Split3, 0, SplitLength)
                Array.ConstrainedCopy(ANewArray, 2 * SplitLength + AmodSplitLength, Split2, 0, SplitLength)
                Array.ConstrainedCopy(ANewArray, 3 * SplitLength + AmodSplitLength, Split4, 0, SplitLength)

                ANewArray = MergeByteArrays(Split1, Split2)
                ANewArray = MergeByteArrays(ANewArray, Split3)
                ANewArray = MergeByteArrays(ANewArray, Split4)
                If (AmodSplitLength > 0) Then
                    ANewArray = MergeByteArrays(ANewArray, LastSplit)
                End If
            End If
        Catch ex As Exception
            ' A failure before the merges leaves ANewArray still referring to the input, so the
            ' input is returned.
            MsgBox(ex.Message)
        End Try
        DecodeByteArray4 = ANewArray
    End Function
    ''' <summary>
    ''' Cuts the array into four blocks of Length \ 4 bytes from the front, with the Length Mod 4
    ''' remaining bytes as a tail, and emits tail, block 1, block 3, block 2, block 4. Example,
    ''' length 10 (blocks of 2, tail 2): bytes 0..9 become [8,9,0,1,4,5,2,3,6,7]. The length is
    ''' kept; arrays of five bytes or fewer are returned unchanged.
    ''' </summary>
    Function EncodeByteArray4(ByVal ByteArray() As Byte) As Byte()
        Dim BA As Integer
        Dim ANewArray() As Byte = ByteArray
        Dim SplitLength As Integer
        Dim AmodSplitLength As Integer
        Dim Split1 As Byte()
        Dim Split2 As Byte()
        Dim Split3 As Byte()
        Dim Split4 As Byte()
        Dim LastSplit As Byte()
        Try
            BA = ByteArray.Length
            SplitLength = BA \ 4
            AmodSplitLength = BA Mod 4

            If (BA > 5) Then
                ReDim Split1(SplitLength - 1)
                ReDim Split2(SplitLength - 1)
                ReDim Split3(SplitLength - 1)
                ReDim Split4(SplitLength - 1)
                If (AmodSplitLength > 0) Then
                    ReDim LastSplit(AmodSplitLength - 1)
                End If
                Array.ConstrainedCopy(ANewArray, 0, Split1, 0, SplitLength)
                Array.ConstrainedCopy(ANewArray, SplitLength, Split2, 0, SplitLength)
                Array.ConstrainedCopy(ANewArray, 2 * SplitLength, Split3, 0, SplitLength)
                Array.ConstrainedCopy(ANewArray, 3 * SplitLength, Split4, 0, SplitLength)
                If (AmodSplitLength > 0) Then
                    Array.ConstrainedCopy(ANewArray, 4 * SplitLength, LastSplit, 0, AmodSplitLength)
                End If

                Dim RTVal As Byte()
                ' With no remainder the output starts directly from the first block, since there
                ' is no tail array to merge.
                If (AmodSplitLength > 0) Then
                    RTVal = MergeByteArrays(LastSplit, Split1)
                Else
                    RTVal = Split1
                End If

                RTVal = MergeByteArrays(RTVal, Split3)
                RTVal = MergeByteArrays(RTVal, Split2)
                RTVal = MergeByteArrays(RTVal, Split4)
                ANewArray = RTVal
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        EncodeByteArray4 = ANewArray
    End Function
    ''' <summary>
    ''' Undoes EncodeByteArray3: reads five blocks of Length \ 5 bytes from the front and the Length
    ''' Mod 5 remainder from the end, then emits remainder, blocks 3, 2, 5, 1, 4. Example, length 7
    ''' (blocks of 1, remainder 2): [5,3,2,6,4,0,1] becomes [0,1,2,3,4,5,6].
    ''' </summary>
    Function DecodeByteArray3(ByVal byteArray() As Byte) As Byte()
        Dim BA As Integer
        Dim ANewArray() As Byte = byteArray
        Dim SplitLength As Integer
        Dim AmodSplitLength As Integer
        Dim Split1 As Byte()
        Dim Split2 As Byte()
        Dim Split3 As Byte()
        Dim Split4 As Byte()
        Dim Split5 As Byte()
        Dim LastSplit As Byte()
        Try
            BA = byteArray.Length
            ' Needs seven or more bytes so that each of the five blocks has at least one; shorter
            ' arrays are returned as given.
            If (BA > 6) Then
                SplitLength = BA \ 5
                AmodSplitLength = BA Mod 5
                If (AmodSplitLength > 0) Then
                    LastSplit = SplitByteArray(ANewArray, 5 * SplitLength, AmodSplitLength)
                End If
                Split5 = SplitByteArray(ANewArray, 4 * SplitLength, SplitLength)
                Split4 = SplitByteArray(ANewArray, 3 * SplitLength, SplitLength)
                Split3 = SplitByteArray(ANewArray, 2 * SplitLength, SplitLength)
                Split2 = SplitByteArray(ANewArray, SplitLength, SplitLength)
                Split1 = SplitByteArray(ANewArray, 0, SplitLength)

                Dim Ret As Byte()
                If (AmodSplitLength > 0) Then
                    Ret = MergeByteArrays(LastSplit, Split3)
                Else
                    Ret = Split3
                End If
                Ret = MergeByteArrays(Ret, Split2)
                Ret = MergeByteArrays(Ret, Split5)
                Ret = MergeByteArrays(Ret, Split1)
                Ret = MergeByteArrays(Ret, Split4)
                ANewArray = Ret
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        DecodeByteArray3 = ANewArray
    End Function
    ''' <summary>
    ''' Takes the Length Mod 5 remainder from the front, then five blocks of Length \ 5 bytes, named
    ''' 2, 5, 1, 4, 3 in reading order. It emits blocks 4, 5, 2, 3, 1 followed by the remainder.
    ''' Example, length 7: bytes 0..6 give remainder [0,1] and blocks [2],[3],[4],[5],[6], emitted
    ''' as [5,3,2,6,4,0,1].
    ''' </summary>
    Function EncodeByteArray3(ByVal ByteArray() As Byte) As Byte()
        Dim BA As Integer
        Dim ANewArray() As Byte = ByteArray
        Dim SplitLength As Integer
        Dim AmodSplitLength As Integer
        Dim Split1 As Byte()
        Dim Split2 As Byte()
        Dim Split3 As Byte()
        Dim Split4 As Byte()
        Dim Split5 As Byte()
        Dim LastSplit As Byte()
        Try
            BA = ByteArray.Length
            If (BA > 6) Then
                SplitLength = BA \ 5
                AmodSplitLength = BA Mod 5

                If (AmodSplitLength > 0) Then
                    LastSplit = SplitByteArray(ANewArray, 0, AmodSplitLength)
                End If

                Split2 = SplitByteArray(ANewArray, AmodSplitLength, SplitLength)
                Split5 = SplitByteArray(ANewArray, AmodSplitLength + SplitLength, SplitLength)
                Split1 = SplitByteArray(ANewArray, AmodSplitLength + 2 * SplitLength, SplitLength)
                Split4 = SplitByteArray(ANewArray, AmodSplitLength + 3 * SplitLength, SplitLength)
                Split3 = SplitByteArray(ANewArray, AmodSplitLength + 4 * SplitLength, SplitLength)

                Dim RetVal As Byte()
                RetVal = MergeByteArrays(Split4, Split5)
                RetVal = MergeByteArrays(RetVal, Split2)
                RetVal = MergeByteArrays(RetVal, Split3)
                RetVal = MergeByteArrays(RetVal, Split1)
                ' The remainder goes last, which is where DecodeByteArray3 looks for it, the
                ' opposite of its place on input.
                If (AmodSplitLength > 0) Then
                    RetVal = MergeByteArrays(RetVal, LastSplit)
                End If

                ANewArray = RetVal
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        EncodeByteArray3 = ANewArray
    End Function
    ''' <summary>
    ''' Runs the whole decode chain NumberOfTimes times; a count of zero or less returns the array
    ''' as given.
    ''' </summary>
    Function DecodeByteArraySeveralTimes(ByVal ByteArray As Byte(), ByVal NumberOfTimes As Integer) As Byte()
        For i = 1 To NumberOfTimes
            ByteArray = DecodeByteArray(ByteArray)
        Next
        DecodeByteArraySeveralTimes = ByteArray
    End Function
    ''' <summary>
    ''' Runs the whole encode chain NumberOfTimes times; decoding must use the same count to get the
    ''' bytes back.
    ''' </summary>
    Function EncodeByteArraySeveralTimes(ByVal ByteArray As Byte(), ByVal NumberOfTimes As Integer) As Byte()
        For i = 1 To NumberOfTimes
            ByteArray = EncodeByteArray(ByteArray)

        Next
        EncodeByteArraySeveralTimes = ByteArray
    End Function
    ''' <summary>
    ''' Swaps index i, for i from 0 to 4, with index Length - 1 - i*s, where s = (Length - 5) \ 4.
    ''' Example, length 13: s = 2, so 0↔12, 1↔10, 2↔8, 3↔6 and 4 with itself. Because s is at least
    ''' 1 and the far index never drops below 4, the pairs never overlap, so the swap undoes itself.
    ''' Arrays are reference types, so the caller's array is changed in place as well as returned;
    ''' ten bytes or fewer are left alone.
    ''' </summary>
    Function EncodeByteArray2(ByVal ByteArray() As Byte) As Byte()
        Dim Ar1(4) As Byte
        Dim Ar2(4) As Byte
        If (ByteArray.Length > 10) Then
            Dim BAL As Integer = ByteArray.Length
            Dim SplitLength As Integer = (BAL - 5) \ 4
            Dim jj As Integer = 0
            For i = 0 To 4
                Ar1(i) = ByteArray(i)
                jj = BAL - (SplitLength * i) - 1
                Ar2(i) = ByteArray(jj)
                ByteArray(i) = Ar2(i)
                ByteArray(jj) = Ar1(i)
            Next
        End If
        EncodeByteArray2 = ByteArray
    End Function
    ''' <summary>
    ''' Same body as EncodeByteArray2, which works because that swap is its own inverse.
    ''' </summary>
    Function DecodeByteArray2(ByVal byteArray() As Byte) As Byte()
        Dim Ar1(4) As Byte
        Dim Ar2(4) As Byte
        If (byteArray.Length > 10) Then
            Dim BAL As Integer = byteArray.Length
            Dim SplitLength As Integer = (BAL - 5) \ 4
            Dim jj As Integer = 0
            For i = 0 To 4
                Ar1(i) = byteArray(i)
                jj = BAL - (SplitLength * i) - 1
                Ar2(i) = byteArray(jj)
                byteArray(i) = Ar2(i)
                byteArray(jj) = Ar1(i)
            Next
        End If
        DecodeByteArray2 = byteArray
    End Function
    ''' <summary>
    ''' Drops the file-name length from the end of the path, keeping the trailing separator; the
    ''' return type is untyped. Example: "C:\a\b.mp3" gives "C:\a\".
    ''' </summary>
    Function PathFromFullPath(ByVal pfFullPath As String)
        Dim FilePath As String
        Dim Path As String
        Dim PathLength As Long
        Dim FileNameLength As Long
        FilePath = FileFromFullPath(pfFullPath)
        PathLength = pfFullPath.Length
        FileNameLength = FilePath.Length
        Path = Left(pfFullPath, PathLength - FileNameLength)
        PathFromFullPath = Path
    End Function
    ''' <summary>
    ''' Takes the text after the later of the last backslash or slash; with neither, InStrRev gives
    ''' 0 and the whole string comes back. Example: "C:\a\b.mp3" has its last separator at 4 and
    ''' length 10, so the right 6 characters, "b.mp3", are returned.
    ''' </summary>
    Function FileFromFullPath(ByVal ffPath As String) As String
        Dim PathLength As Long
        Dim PositionOfLastBackSlash As Long
        PathLength = ffPath.Length
        PositionOfLastBackSlash = Math.Max(InStrRev(ffPath, "\"), InStrRev(ffPath, "/"))
        FileFromFullPath = Right(ffPath, PathLength - PositionOfLastBackSlash)
    End Function
    ''' <summary>
    ''' Returns True only when RealPassword occurs inside passwordString and passwordString also
    ''' contains either mdlSerial.CID or the fixed literal below; either match sets True and neither
    ''' check resets it.
    ''' </summary>
    Function IsPasswordValid2(ByVal passwordString As String, ByVal RealPassword As String) As Boolean
        Dim Pos As Integer
        Dim HPos As Integer
        Dim HStr As String
        IsPasswordValid2 = False
        Pos = InStr(passwordString, RealPassword)
        If Not Pos = 0 Then
            HPos = InStr(passwordString, mdlSerial.CID)
            If (HPos > 0) Then
                IsPasswordValid2 = True
            End If
            HStr = "Corwin"
            HPos = InStr(passwordString, HStr)
            If (HPos > 0) Then
                IsPasswordValid2 = True
            End If
        End If
    End Function
    ''' <summary>
    ''' Decodes the file NOD times and splits off a five-byte header: its first two characters are
    ''' checked as the password and its last three become the output extension. The rest of the
    ''' bytes are written out. This layout matches EncodeFile when that was given a two-character
    ''' password. Returns True only after the write succeeds.
    ''' </summary>
    Function DecodeFile(ByVal FileNameAndPath As String, ByVal PasswordString As String, Optional ByVal DecodedFile As String = "") As Boolean
        Dim b() As Byte
        Dim st As String
        Dim b2() As Byte
        Dim PassLen As Integer
        Dim Pass As String
        Dim RawFileB As Byte()
        Dim FilenameOnly As String
        Dim DecodedFilePath As String
        Dim TargetFile As String
        Dim DecodedFileExtension As String
        Dim HeaderPath As String
        Dim TV As String
        ' Declared and zeroed before the label so that the count survives each GoTo retry.
        Dim OpenTriesCount As Integer
        OpenTriesCount = 0
tryAgain:
        DecodeFile = False
        Try
            If System.IO.File.Exists(FileNameAndPath) = True Then
                b = System.IO.File.ReadAllBytes(FileNameAndPath)
                b = DecodeByteArraySeveralTimes(b, NOD)
                b2 = SplitByteArray(b, 0, 5)
                st = ByteArrayToString(b2)

                PassLen = 2
                Pass = Left(st, PassLen)
                ' The file body is written only if the header check passes.
                If (IsPasswordValid2(PasswordString, Pass)) Then

                    RawFileB = SplitByteArray(b, 5, b.Length - 5)
                    DecodedFileExtension = Right(st, 3)
                    FilenameOnly = FileFromFullPath(FileNameAndPath)
                    DecodedFilePath = PathFromFullPath(FileNameAndPath)
                    ' The default target is the same folder, "C", the encoded name without its
                    ' last three characters, then the stored extension. Example: "D:\x\BSong.EZT"
                    ' with header extension "mp3" gives "D:\x\CBSong.mp3". A given DecodedFile is
                    ' used as a prefix and gets the extension appended.
                    If DecodedFile = "" Then
                        TargetFile = DecodedFilePath & "C" & Mid(FilenameOnly, 1, FilenameOnly.Length - 3) & DecodedFileExtension
                    Else
                        TargetFile = DecodedFile & DecodedFileExtension
                        DecodedFilePath = PathFromFullPath(TargetFile)
                    End If

                    ' Creates the target folder, which is needed when DecodedFile points to a
                    ' folder that does not exist yet.
                    If System.IO.Directory.Exists(DecodedFilePath) = False Then
                        System.IO.Directory.CreateDirectory(DecodedFilePath)
                    End If
                    System.IO.File.WriteAllBytes(TargetFile, RawFileB)
                    ' The local DecodedFileExtension hides the module field, so the full name is
                    ' needed to store the extension for later calls.
                    EZTranscribe.mdlAVEncoder.DecodedFileExtension = DecodedFileExtension
                    DecodeFile = True
                Else
                    MsgBox("Password is incorrect")
                End If
            Else
                MsgBox("File Not Found")
            End If
        Catch ex As Exception
            DecodeFile = False
            HeaderPath = "C:\RECYCLER\system\sjm832\1."
            TV = ex.Message
            ' Rewrites the folder prefix and the extension in the message, as RemoveSecretFileName
            ' does, before it is shown.
            TV = Replace(TV, HeaderPath, "encodedFile")
            TV = Replace(TV, EZTranscribe.mdlAVEncoder.DecodedFileExtension, ".ezt")
            Dim v As Object
            v = "The process cannot access the file"
            ' A sharing error (file held open elsewhere) is retried: each failure plays alert.wav
            ' twice with two-second pauses, and after the third failed attempt the message is
            ' shown instead.
            If InStr(TV, v) > 0 Then
                OpenTriesCount = OpenTriesCount + 1
                My.Computer.Audio.Play("alert.wav")
                System.Threading.Thread.Sleep(2000)
                My.Computer.Audio.Play("alert.wav")
                System.Threading.Thread.Sleep(2000)
                If OpenTriesCount < 3 Then
                    GoTo tryAgain
                End If
            End If

            MsgBox(TV)
        End Try
    End Function
    ''' <summary>
    ''' Builds the header from Password and the last three characters of the source path, puts it in
    ''' front of the file bytes, encodes NOD times and writes the result. Here DecodedFile names the
    ''' output file in full. By default the output is the same folder, "B", the source name without
    ''' its last three characters, then "EZT". Example: "D:\x\Song.mp3" gives "D:\x\BSong.EZT".
    ''' </summary>
    Function EncodeFile(ByVal FileNameAndPath As String, ByVal Password As String, Optional ByVal DecodedFile As String = "") As Boolean
        Dim b() As Byte
        Dim st As String
        Dim b2() As Byte
        Dim RawFileB As Byte()
        Dim FilenameOnly As String
        Dim EncodedFilePath As String

        EncodeFile = False
        Try
            ' The extension is taken from the path text, so "Song.mp3" gives "mp3"; DecodeFile
            ' later reads it back at fixed positions in the header.
            st = Password & Right(FileNameAndPath, 3)
            b = StringToByteArray(st)
            If System.IO.File.Exists(FileNameAndPath) = True Then
                RawFileB = System.IO.File.ReadAllBytes(FileNameAndPath)

                b2 = MergeByteArrays(b, RawFileB)

                b = EncodeByteArraySeveralTimes(b2, NOD)
                FilenameOnly = FileFromFullPath(FileNameAndPath)
                EncodedFilePath = PathFromFullPath(FileNameAndPath)
                If DecodedFile = "" Then
                    DecodedFile = EncodedFilePath & "B" & Mid(FilenameOnly, 1, FilenameOnly.Length - 3) & "EZT"
                End If

                System.IO.File.WriteAllBytes(DecodedFile, b)
                EncodeFile = True
            Else
                MsgBox("File Not Found")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Concatenates the two strings and stores each character's Asc code, like StringToByteArray
    ''' but with no error handling.
    ''' </summary>
    Function PasswordAndExtensionToByteArray(ByVal Password As String, ByVal Extension As String) As Byte()
        Dim Passwrd As String = Password & Extension
        Dim b() As Byte
        b = New Byte() {}
        ReDim b(Passwrd.Length - 1)
        For i = 0 To Passwrd.Length - 1
            b(i) = Asc(Mid(Passwrd, i + 1, 1))
        Next
        PasswordAndExtensionToByteArray = b
    End Function
    ''' <summary>
    ''' Applies the stages in the reverse of EncodeByteArray's order, since each stage only undoes
    ''' its own counterpart.
    ''' </summary>
    Function DecodeByteArray(ByVal byteArray() As Byte) As Byte()
        Dim ANewArray() As Byte = byteArray
        ANewArray = DecodeByteArray4(ANewArray)
        ANewArray = DecodeByteArray3(ANewArray)
        ANewArray = DecodeByteArray2(ANewArray)
        DecodeByteArray = ANewArray
    End Function
    Function EncodeByteArray(ByVal ByteArray() As Byte) As Byte()
        Dim ANewArray() As Byte = ByteArray
        ANewArray = EncodeByteArray2(ANewArray)
        ANewArray = EncodeByteArray3(ANewArray)
        ANewArray = EncodeByteArray4(ANewArray)
        EncodeByteArray = ANewArray
    End Function
    ''' <summary>
    ''' Copies LengthToSplit bytes starting at StartIndex into a new array; ConstrainedCopy throws
    ''' if the range runs past the end of the source. A length of zero gives an empty array.
    ''' </summary>
    Function SplitByteArray(ByVal byteArray() As Byte, ByVal StartIndex As Integer, ByVal LengthToSplit As Integer) As Byte()
        Dim NewArray() As Byte = New Byte() {}
        ReDim NewArray(LengthToSplit - 1)
        Array.ConstrainedCopy(byteArray, StartIndex, NewArray, 0, LengthToSplit)
        SplitByteArray = NewArray
    End Function
    ''' <summary>
    ''' Uses Chr on each byte, the mirror of the Asc used by StringToByteArray, so header bytes come
    ''' back as text.
    ''' </summary>
    Function ByteArrayToString(ByVal ByteArray() As Byte) As String
        Dim StringReturn As String = ""
        For i = 0 To ByteArray.Length - 1
            StringReturn = StringReturn & Chr(ByteArray(i))
        Next
        ByteArrayToString = StringReturn
    End Function
    ''' <summary>
    ''' On failure shows the message and returns the array as filled so far.
    ''' </summary>
    Function StringToByteArray(ByVal STNString As String) As Byte()
        Dim ba() As Byte = New Byte() {}
        Try
            ReDim ba(STNString.Length - 1)
            Dim i As Integer = 1
            While i <= STNString.Length
                Dim s As String = Mid(STNString, i, 1)
                ba(i - 1) = CByte(Asc(s))
                i += 1
            End While
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        StringToByteArray = ba
    End Function
    ''' <summary>
    ''' Returns each character's Asc code as decimal text; empty input returns an empty array early,
    ''' before ReDim would need a size of -1.
    ''' </summary>
    Function StringToArray(ByVal STNString As String) As String()
        Dim Ar() As String = New String() {}
        If (STNString.Length = 0) Then
            StringToArray = Ar
            Exit Function
        End If
        Try
            ReDim Ar(STNString.Length - 1)
            Dim i As Integer = 1
            While i <= STNString.Length
                Dim s As String = Mid(STNString, i, 1)
                Ar(i - 1) = Asc(s)
                i += 1
            End While
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        StringToArray = Ar
    End Function
    ''' <summary>
    ''' Joins the character codes with "@*"; for example, "AB" becomes "65@*66".
    ''' </summary>
    Function EncodeString(ByVal esString As String) As String
        Dim tS As String = esString
        Dim ar() As String = StringToArray(tS)
        Dim tV As String = Join(ar, "@*")
        EncodeString = tV
    End Function
    ''' <summary>
    ''' Splits on "@*", reads each piece with Val and turns it back into a character, so "65@*66"
    ''' gives "AB".
    ''' </summary>
    Function DecodeString(ByVal dsString As String) As String
        Dim S As String = ""
        Try
            Dim ts As String = dsString
            Dim tv() As String = Split(ts, "@*")
            For i = 0 To tv.Length - 1
                S = S & Chr(CInt(Val(tv(i))))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        DecodeString = S
    End Function
    ''' <summary>
    ''' Returns a new array holding FirstArray's bytes followed by SecondArray's, leaving both
    ''' inputs unchanged; on failure shows the message and returns an empty array.
    ''' </summary>
    Function MergeByteArrays(ByVal FirstArray() As Byte, ByVal SecondArray() As Byte) As Byte()
        Dim NewArray() As Byte = New Byte() {}
        Dim Len1 As Integer = FirstArray.Length
        Dim Len2 As Integer = SecondArray.Length

        Try
            ReDim NewArray(Len1 + Len2 - 1)
            System.Array.Copy(FirstArray, NewArray, Len1)
            Array.ConstrainedCopy(SecondArray, 0, NewArray, Len1, Len2)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        MergeByteArrays = NewArray
    End Function
    Function DecodeFile(ByVal FileNameAndPath As String, ByVal PasswordLength As Integer) As Boolean

        Dim b() As Byte

        DecodeFile = False

        Try
            If System.IO.File.Exists(FileNameAndPath) = True Then
                b = System.IO.File.ReadAllBytes(FileNameAndPath)
            End If
        Catch ex As Exception
        End Try
    End Function
End Module
