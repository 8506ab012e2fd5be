''' <summary>
''' Finds the word at a 1-based caret position in a text by scanning left and right for characters
''' listed in Punctuations. It then picks up the neighbouring words across single spaces, classifies
''' the word's script, checks it against dictionary strings held in RequiredSpellFiles and, for
''' Farsi, builds replacement suggestions. All state travels in a SpellCheckData value that each
''' function copies, updates and returns, so AnalyzeThisWord calls them in a fixed order. ThisWord
''' sets the bounds and space flags that PrevWord and NextWord require, TheLanguageOf picks the
''' branch IsInDictionary follows, and Suggestions runs only for a word that was not found. Word
''' ends are exclusive: they point at the following punctuation or one past the text. Most functions
''' catch errors, show a message box and hand back whatever they had built.
''' </summary>
Module mdlSpellCheck
    Public Enum Language
        Numeric = 0
        English = 1
        Farsi = 2
        SpecialWord = 3
    End Enum
    ''' <summary>
    ''' One replacement candidate: the phrase read from the text, the phrase proposed instead, and
    ''' its span as a 1-based start and exclusive end.
    ''' </summary>
    Public Structure SuggestionsData
        Public WrongPhrase As String
        Public SuggestedPhrase As String
        Public StartPosition As Long
        Public EndPosition As Long
        Public HasSuggestion As Boolean
    End Structure
    ''' <summary>
    ''' Carries both the input (TXT and SelectionStart) and every derived result; each function
    ''' receives a copy, fills in its own fields and returns it, leaving the fields it does not
    ''' touch as they came in.
    ''' </summary>
    Public Structure SpellCheckData
        Public TXT As String
        Public TXTLength As Long
        Public HasWord As Boolean
        Public HasSuggestion As Boolean
        Public Word As String
        Public PreviousWord As String
        Public NextWord As String
        Public WordWithPreviousWord As String
        Public WordWithNextWord As String
        Public IsInDictionary As Boolean
        ''' <summary>
        ''' Suggestions re-dimensions this to eleven slots (indexes 0 to 10); only slots whose own
        ''' HasSuggestion is True were filled, and the rest keep default values.
        ''' </summary>
        Public Suggestion() As SuggestionsData
        Public Language As Language
        Public SelectionStart As Integer
        Public StartOfWord As Integer
        ''' <summary>
        ''' Exclusive end: the position of the punctuation after the word, or the text length plus
        ''' one when none follows.
        ''' </summary>
        Public EndOfWord As Integer
        Public StartOfPrevWord As Integer
        ''' <summary>
        ''' Exclusive like EndOfWord; it is 0 when there is no next word.
        ''' </summary>
        Public EndOfNextWord As Integer
        Public HasPrevWord As Boolean
        Public hasNextWord As Boolean
        Public hasPrevPunctuation As Boolean
        Public HasNextPunctuation As Boolean
        Public PrevPunctIsSpace As Boolean
        Public NextPunctIsSpace As Boolean
    End Structure

    ''' <summary>
    ''' A character counts as punctuation when InStr finds it in this string, which is read once,
    ''' when the module is first used.
    ''' </summary>
    Dim Punctuations As String = Form1.EzPl1.Rtb1.Punctuations
    ''' <summary>
    ''' Returns the position of the nearest punctuation strictly left of SelectionStart, or 1 when
    ''' none is found, so a result of 1 alone does not show that the first character is punctuation.
    ''' Example: for "ab cd" with SelectionStart 5 it checks 4 ('c'), then 3 (the space), and
    ''' returns 3.
    ''' </summary>
    Public Function PrevPunctuationPosition(ByVal TXT As String, Optional ByVal SelectionStart As Long = 1) As Long
        Dim c As String
        Dim StartLoc As Long
        Dim TXTLength As Long
        Try

            StartLoc = SelectionStart
            TXTLength = TXT.Length
            ' Texts of length 0 or 1 return before any scan: 0 gives 0, and 1 gives 1 whatever the
            ' character is.
            Select Case TXTLength
                Case 1
                    Return 1
                Case 0
                    Return 0
                Case Else

            End Select
            If StartLoc = 1 Then Return 1

            ' A SelectionStart below 1 skips this block, and the function returns its default of
            ' 0.
            If StartLoc > 1 Then

                For i = StartLoc - 1 To 1 Step -1
                    c = Mid(TXT, i, 1)
                    If InStr(Punctuations, c) > 0 Then Return i
                Next
                Return 1
            End If
        Catch ex As Exception
            ' After the message the function returns 0.
            MsgBox("mdlSpellCheck, Function PrevPunctuationPosition, Error: " & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Returns the first punctuation at or right of SelectionStart, or the text length plus one
    ''' when none is found, so callers can use the result directly as an exclusive word end.
    ''' Example: "ab cd" gives 3 from 1 and 6 from 4.
    ''' </summary>
    Public Function NextPunctuationPosition(ByVal TXT As String, Optional ByVal SelectionStart As Long = 1) As Long
        Dim d, e As Long
        Dim c As String
        Dim StartLoc As Long
        Dim TXTLength As Long

        Try

            StartLoc = SelectionStart
            TXTLength = TXT.Length
            Select Case TXTLength
                ' A one-character text gives 1 if that character is punctuation, otherwise 2, one
                ' past the end.
                Case 1
                    If InStr(Punctuations, TXT) > 0 Then
                        Return 1
                    Else
                        Return 2
                    End If
                Case 0
                    Return 0
                Case Else
            End Select

            e = TXTLength
            ' A start beyond the text cannot find anything, so the one-past-end position is
            ' reported at once.
            If StartLoc > TXTLength Then
                d = TXTLength + 1
                Return d
            End If

            ' Scanning starts at SelectionStart itself, so a caret on a punctuation character
            ' returns its own position; SelectionStart must be at least 1 for Mid.
            For i = StartLoc To e
                c = Mid(TXT, i, 1)
                If InStr(Punctuations, c) > 0 Then Return i
            Next
            Return TXTLength + 1
        Catch ex As Exception
            MsgBox("mdlSpellCheck, Function NextPunctuationPosition, Error: " & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Sets StartOfWord, EndOfWord, Word, HasWord and the four punctuation flags around
    ''' SelectionStart. Example: "ab cd" with SelectionStart 5 finds the space at 3, so StartOfWord
    ''' is 4 and PrevPunctIsSpace is True; nothing follows, so EndOfWord is 6 and Word is "cd". With
    ''' SelectionStart 3 the space itself ends the word, giving "ab".
    ''' </summary>
    Public Function ThisWord(ByVal A As SpellCheckData) As SpellCheckData
        Dim b As SpellCheckData
        Dim b1, b2 As Long
        Dim c As String
        ' Progress marker placed in the error message to show how far the function got.
        Dim Errors As String
        Try
            Errors = "1-Started"
            b = A
            b.TXTLength = A.TXT.Length

            ' An empty text or a caret below 1 yields no word.
            If b.TXTLength < 1 Or b.SelectionStart < 1 Then
                Errors = "2- There is an error"
                b.EndOfWord = 0
                b.StartOfWord = 0
                b.Word = ""
                b.HasWord = False
                Return b
            End If

            '='''''''''''''''''''''''''''''''''''' Find Words '''''''''''''''''''''''''''''''''''''''''''''
            If b.TXTLength = 1 Then
                Errors = "3"

                If InStr(Punctuations, b.TXT) > 0 Then
                    b.EndOfWord = 0
                    b.StartOfWord = 0
                    b.Word = ""
                    b.HasWord = False
                    Return b
                End If
                Errors = "4"
                ' The only word a one-character, non-punctuation text can yield: start 1,
                ' exclusive end 2.
                b.Word = b.TXT
                b.StartOfWord = 1
                b.EndOfWord = 2
                b.HasWord = True
                Return b
            End If

            Errors = "6"
            If b.SelectionStart = 1 Then
                b.hasPrevPunctuation = False
                b.PrevPunctIsSpace = False
                b.StartOfWord = 1
            Else
                ' PrevPunctuationPosition also returns 1 when nothing is found, so the character
                ' at b1 is checked again below to tell a real punctuation mark from that fallback.
                b1 = PrevPunctuationPosition(b.TXT, b.SelectionStart)
                Errors = "7"
                c = Mid(b.TXT, CInt(b1), 1)
                Errors = "8"
                If InStr(Punctuations, c) > 0 Then
                    Errors = "9"
                    b.hasPrevPunctuation = True
                    If c = " " Then b.PrevPunctIsSpace = True
                    b.StartOfWord = CInt(b1 + 1)
                Else
                    Errors = "10"
                    b.hasPrevPunctuation = False
                    b.PrevPunctIsSpace = False
                    b.StartOfWord = 1
                End If

            End If

            Errors = "11"
            ' The result is the exclusive end; length plus one means the word runs to the end of
            ' the text.
            b2 = NextPunctuationPosition(b.TXT, b.SelectionStart)
            Errors = "12"
            b.EndOfWord = CInt(b2)
            If b2 = b.TXTLength + 1 Then
                b.HasNextPunctuation = False
                b.NextPunctIsSpace = False
            Else
                Errors = "13"
                b.HasNextPunctuation = True
                c = Mid(b.TXT, CInt(b2), 1)
                If c = " " Then
                    b.NextPunctIsSpace = True
                Else
                    Errors = "14"
                    b.NextPunctIsSpace = False
                End If

                Errors = "15"
            End If

            Errors = "16"
            ' A word must span at least two characters; a single letter between punctuation leaves
            ' HasWord False.
            If b.EndOfWord - b.StartOfWord > 1 Then
                Errors = "17"
                b.Word = Mid(b.TXT, b.StartOfWord, b.EndOfWord - b.StartOfWord)
                b.HasWord = True
            Else
                Errors = "18"
                b.Word = ""
                b.HasWord = False
            End If

            Errors = "19"
            If b.Word.Length < 1 Then b.HasWord = False

        Catch ex As Exception
            MsgBox("Function ThisWord, Error " & Errors & " " & ex.Message)
        End Try
        Return b
    End Function
    ''' <summary>
    ''' Extends to the following word only when the current word ends at a space. EndOfWord points
    ''' at that space, so scanning starts one past it. Example: "ab cd" with Word "ab" (EndOfWord 3)
    ''' gets N = 6, reads two characters from 4 ("cd") and sets WordWithNextWord to "ab cd".
    ''' </summary>
    Public Function NextWord(ByVal a As SpellCheckData) As SpellCheckData
        Dim b As SpellCheckData
        Dim txt As String
        Try
            b = a
            If b.HasWord = True AndAlso b.NextPunctIsSpace = True Then

                Dim N = NextPunctuationPosition(a.TXT, a.EndOfWord + 1)
                ' N - EndOfWord > 2 requires at least two characters in the next word; a shorter
                ' word, or punctuation right after the space, clears the next-word fields below.
                If N - a.EndOfWord > 2 Then

                    b.EndOfNextWord = N
                    txt = Mid(a.TXT, b.EndOfWord + 1, b.EndOfNextWord - b.EndOfWord - 1)
                    b.hasNextWord = True
                    b.NextWord = txt
                    b.WordWithNextWord = b.Word & " " & b.NextWord
                    Return b
                End If
            End If
            ' WordWithNextWord falls back to the bare word, so callers can use it without checking
            ' hasNextWord.
            b.hasNextWord = False
            b.NextWord = ""
            b.EndOfNextWord = 0
            b.WordWithNextWord = b.Word

        Catch ex As Exception
            MsgBox("mdlSpellCheck, Function NextWord, Error: " & ex.Message)
        End Try
        Return b
    End Function
    ''' <summary>
    ''' Classifies by a single character rather than the whole word: at each pass it examines
    ''' position Length - 1, the second-to-last character once the word has two or more. Example:
    ''' for "ab1c", position 3 is '1', so every '1' is removed, leaving "abc", whose position 2 is
    ''' 'b', giving English.
    ''' </summary>
    Public Function TheLanguageOf(ByVal ieWord As String) As Language
        Dim d As String
        Dim ou As Integer
        Dim s As String
        Dim Word As String = ieWord

        Dim lang As Language
        ' A wholly numeric word counts as Numeric, and so does an empty one through the length
        ' check in the loop.
        If IsNumeric(Word) Then Return Language.Numeric
        Do
            ou = Word.Length - 1
            If Word.Length = 0 Then Return Language.Numeric
            If Word.Length = 1 Then d = Word Else d = Mid(Word, ou, 1)
            ' An apostrophe at the examined position marks the word as SpecialWord.
            If d = "'" Then Return Language.SpecialWord
            If IsNumeric(d) Then
                ' Replace removes every copy of that digit, not only the examined one, before the
                ' next pass.
                Word = Replace(Word, d, "")
            Else
                Exit Do
            End If
        Loop Until Word.Length = 0

        s = d

        ' Asc values 65–90 and 97–122 are the ASCII capital and small letters; any other character
        ' is classed as Farsi.
        Dim r As Integer = Asc(s)
        If (r > 96 And r < 123) Or (r > 64 And r < 91) Then
            lang = Language.English
        Else
            lang = Language.Farsi
        End If

        Return lang
    End Function

    ''' <summary>
    ''' Mirrors NextWord to the left: the word must be preceded by a space, and the scan starts from
    ''' StartOfWord - 1 (that space), so it begins at the character before it. Example: "ab cd" with
    ''' Word "cd" (StartOfWord 4) gets N = 1, and because 'a' is not punctuation, StartOfPrevWord is
    ''' 1 and PreviousWord is "ab".
    ''' </summary>
    Public Function PrevWord(ByVal a As SpellCheckData) As SpellCheckData
        Dim b As SpellCheckData
        Dim txt As String

        Try

            b = a
            If b.HasWord = True AndAlso b.PrevPunctIsSpace = True Then

                Dim N = PrevPunctuationPosition(a.TXT, a.StartOfWord - 1)
                ' StartOfWord - N > 2 leaves room for at least two characters plus the space; for
                ' "a cd" it gives 3 - 1 = 2, so no previous word is taken.
                If a.StartOfWord - N > 2 Then
                    ' N = 1 may mean no punctuation was found, so the previous word then starts at
                    ' 1, unless the character there is punctuation.
                    If N = 1 And InStr(Punctuations, Mid(a.TXT, 1, 1)) = 0 Then b.StartOfPrevWord = 1 Else b.StartOfPrevWord = N + 1
                    ' The length excludes the separating space: StartOfWord - StartOfPrevWord - 1.
                    txt = Mid(a.TXT, b.StartOfPrevWord, b.StartOfWord - b.StartOfPrevWord - 1)
                    b.HasPrevWord = True
                    b.PreviousWord = txt
                    b.WordWithPreviousWord = b.PreviousWord & " " & b.Word
                    Return b
                End If
            End If

            ' As in NextWord, WordWithPreviousWord falls back to the bare word.
            b.HasPrevWord = False
            b.PreviousWord = ""
            b.StartOfPrevWord = 0
            b.WordWithPreviousWord = b.Word
        Catch ex As Exception
            MsgBox("mdlSpellCheck, Function PrevWord, Error: " & ex.Message)
        End Try
        Return b
    End Function
    ''' <summary>
    ''' IsInDictionary starts at True and is cleared only when every lookup fails and
    ''' IgnoreDefinedErrors is False, so with the default of True the result is always True. The
    ''' dictionary texts are searched with InStr using keys wrapped in line-break characters, so a
    ''' match must be bounded by those characters rather than sit inside a longer entry.
    ''' </summary>
    Public Function IsInDictionary(ByVal a As SpellCheckData, Optional ByVal IgnoreDefinedErrors As Boolean = True) As SpellCheckData
        Dim b As SpellCheckData
        Dim wIn, wOut, wScan As String
        Try
            b = a

            If b.Language = Language.Numeric Or b.Language = Language.SpecialWord Then
                b.IsInDictionary = True
                b.HasSuggestion = False
                Return b

            End If
            ' Single characters and any word containing a digit 0–9 are never flagged.
            If b.Word.Length < 2 Then
                b.IsInDictionary = True
                Return b
            End If
            For i = 0 To 9
                If InStr(b.Word, CStr(i)) > 0 Then
                    b.IsInDictionary = True
                    Return b
                End If
            Next
            If b.Language = Language.Farsi Then
                ' These Arabic-script diacritic marks are removed from b.Word itself, so the
                ' caller and Suggestions receive the stripped word.
                Dim vowels = {"َ", "ُ", "ِ", "ّ", "ً", "ٌ", "ٍ"}
                For i = 0 To vowels.Length - 1
                    b.Word = Replace(b.Word, vowels(i), "")
                Next i
            End If

            ' wIn is a whole line (a line feed before, a carriage return after); wOut is a line
            ' starting with the word and followed by a tab, looked up in the find strings; wScan
            ' puts ChrW(8204) in front in place of the line feed.
            wOut = vbLf & b.Word & vbTab
            wIn = vbLf & b.Word & vbCr
            wScan = ChrW(8204) & b.Word & vbCr
            b.IsInDictionary = True
            If b.Language = Language.Farsi Then
                ' The empty Then branch keeps True when the exact line is found; otherwise the
                ' ChrW(8204)-prefixed form and then the find string decide.
                If InStr(RequiredSpellFiles.strLang2Dictionaries, wIn) Then
                Else
                    If InStr(RequiredSpellFiles.strLang2Dictionaries, wScan) = 0 Then
                        If IgnoreDefinedErrors = False And InStr(RequiredSpellFiles.Lang2FindString, wOut) = 0 Then b.IsInDictionary = False
                    End If
                End If
            Else

                'Is not farsi
                Dim fstChar As String
                Dim sndChar As String
                fstChar = Mid(b.Word, 1, 1)
                sndChar = Mid(b.Word, 2, 1)
                ' A word whose first two characters both change under ToLower, for example "ABc",
                ' is accepted without any lookup.
                If fstChar <> fstChar.ToLower And sndChar <> sndChar.ToLower Then
                    b.IsInDictionary = True
                    Return b
                End If
                ' wScan is reused here for the lower-cased whole line, so "Hello" passes when
                ' "hello" is listed.
                wScan = vbLf & b.Word.ToLower & vbCr

                If InStr(RequiredSpellFiles.strLang1Dictionaries, wIn) = 0 AndAlso InStr(RequiredSpellFiles.strLang1Dictionaries, wScan) = 0 Then
                    If IgnoreDefinedErrors = False And InStr(RequiredSpellFiles.Lang1FindString, wOut) = 0 Then b.IsInDictionary = False
                End If
            End If


        Catch ex As Exception
            MsgBox("mdlSpellCheck, Function IsInDictionary, Err: " & ex.Message)
        End Try


        Return b
    End Function
    ''' <summary>
    ''' Runs the whole pipeline for the word at A.SelectionStart; IsInDictionary is called with
    ''' IgnoreDefinedErrors False so that unknown words can be flagged and passed to Suggestions.
    ''' </summary>
    Public Function AnalyzeThisWord(ByVal A As SpellCheckData) As SpellCheckData
        Dim b As SpellCheckData
        b = A
        b = ThisWord(b)
        b = PrevWord(b)
        b = NextWord(b)
        b.Language = TheLanguageOf(b.Word)
        b = IsInDictionary(b, False)
        If b.IsInDictionary = False Then
            b = Suggestions(b)
        End If
        Return b
    End Function
    ''' <summary>
    ''' Builds candidate corrections as tab-separated lines of four fields (phrase in the text,
    ''' candidate, start, exclusive end), then keeps the candidates the Farsi lookups confirm. Only
    ''' the Farsi branch stores entries, so for any other language HasSuggestion stays False.
    ''' Example: Word "abcd" at 4–8 yields the lines "abcd", "bcd", 4, 8 and "abcd", "abc", 4, 8.
    ''' </summary>
    Public Function Suggestions(ByVal A As SpellCheckData) As SpellCheckData
        Dim b As SpellCheckData
        Dim Batch As String
        Dim aBatch As String()
        Dim StepNo As Integer
        Dim d As Integer
        Dim fstChar, sndChar As String
        Dim L2WordPlusSpace, L2Word, L1Word, wInputWord, WrongWordL2, wNoSpace As String
        Dim KeywordPos, CutPos, InputWordPosition As Long
        Dim sd As SuggestionsData
        Try
            b = A
            ' ReDim allocates a new eleven-slot array, so earlier suggestions are dropped and
            ' input copies no longer share it; the at most seven candidate lines built below fit.
            ReDim b.Suggestion(10)
            b.HasSuggestion = False
            StepNo = 1
            If b.HasWord = False Or b.Word.Length < 2 Then Return b
            '''''''''''''''''''''''''''''''''''' Suggestions or Corrections ''''''''''''''''''''''''
            StepNo = 4
            ' Batch starts as Nothing, so the first vbCrLf produces an empty leading line, which
            ' Split turns into a one-field entry that the W.Length = 4 test skips.
            Batch = Batch & vbCrLf & b.Word & vbTab & Mid(b.Word, 2, b.Word.Length - 1) & vbTab & b.StartOfWord & vbTab & b.EndOfWord
            Batch = Batch & vbCrLf & b.Word & vbTab & Mid(b.Word, 1, b.Word.Length - 1) & vbTab & b.StartOfWord & vbTab & b.EndOfWord

            ' These phrase candidates span from StartOfPrevWord to EndOfWord, so a chosen
            ' replacement covers both words.
            If b.HasPrevWord Then
                StepNo = 5
                If b.PreviousWord.Length > 1 Then
                    Batch = Batch & vbCrLf & vbTab & b.WordWithPreviousWord & vbTab & Mid(b.PreviousWord, 2, b.PreviousWord.Length - 1) _
                        & vbTab & b.StartOfPrevWord & vbTab & b.EndOfWord
                    Batch = Batch & vbCrLf & b.WordWithPreviousWord & vbTab & Mid(b.WordWithPreviousWord, 1, b.WordWithPreviousWord.Length - 1) _
                        & vbTab & b.StartOfPrevWord & vbTab & b.EndOfWord
                    If b.Word.Length > 1 Then _
                        Batch = Batch & vbCrLf & b.WordWithPreviousWord & vbTab & b.PreviousWord & " " _
                        & Mid(b.Word, 1, b.Word.Length - 1) & vbTab & b.StartOfPrevWord & vbTab & b.EndOfWord
                End If
            End If
            ' These span from StartOfWord to EndOfNextWord.
            If b.hasNextWord Then
                StepNo = 6
                If b.NextWord.Length > 1 Then
                    Batch = Batch & vbCrLf & b.WordWithNextWord & vbTab & Mid(b.WordWithNextWord, 1, b.WordWithNextWord.Length - 1) _
                    & vbTab & b.StartOfWord & vbTab & b.EndOfNextWord
                    If b.Word.Length > 1 Then Batch = Batch & vbCrLf & b.WordWithNextWord & vbTab & Mid(b.WordWithNextWord, 2, b.WordWithNextWord.Length - 1) _
                     & vbTab & b.StartOfWord & vbTab & b.EndOfNextWord
                End If

            End If
            StepNo = 7
            ' Each run overwrites log3.txt in the process's current directory with the candidate
            ' lines.
            IO.File.WriteAllText("log3.txt", Batch)
            If Batch = "" Then Return b
            aBatch = Split(Batch, vbCrLf)
            If aBatch.Length < 1 Then Return b
            StepNo = 8
            Dim W As String()

            StepNo = 9
            For i = 0 To aBatch.Length - 1
                W = Split(aBatch(i), vbTab)
                StepNo = 10

                If W.Length = 4 Then
                    StepNo = 11
                    ' Keys for candidate W(1): L1Word is a find-string line start ending in a tab,
                    ' wNoSpace is a whole dictionary line, and wInputWord is that line with the
                    ' first character upper-cased.
                    L1Word = vbLf & W(1) & vbTab
                    wNoSpace = vbLf & W(1) & vbCr
                    L2Word = vbLf & W(1).ToLower & vbCr
                    fstChar = Mid(W(1), 1, 1)
                    sndChar = fstChar.ToUpper & Mid(W(1), 2, W(1).Length - 1)
                    wInputWord = vbLf & sndChar & vbCr

                    StepNo = 12
                    If b.Language = Language.Farsi Then
                        StepNo = 13
                        L2WordPlusSpace = ChrW(8204) & W(1) & vbCr
                        ' First check: when the candidate begins a line in Lang2FindString, the
                        ' text after it up to the next carriage return is read into WrongWordL2
                        ' and the candidate is stored.
                        KeywordPos = InStr(RequiredSpellFiles.Lang2FindString, L1Word)
                        If KeywordPos > 0 Then
                            InputWordPosition = KeywordPos + 1 + L1Word.Length
                            CutPos = InStr(CInt(InputWordPosition), RequiredSpellFiles.Lang2FindString, vbCr)
                            ' When no carriage return follows, the cut runs to the string's
                            ' length.
                            If CutPos = 0 Then CutPos = RequiredSpellFiles.Lang2FindString.Length
                            WrongWordL2 = Mid(RequiredSpellFiles.Lang2FindString, CInt(InputWordPosition), CInt(CutPos - InputWordPosition))

                            sd.WrongPhrase = W(0)
                            sd.SuggestedPhrase = W(1)
                            sd.StartPosition = CLng(Val(W(2)))
                            sd.EndPosition = CLng(Val(W(3)))
                            sd.HasSuggestion = True
                            ' d counts the stored entries and is also the next free slot.
                            b.Suggestion(d) = sd
                            d = d + 1
                        Else

                            StepNo = 14
                            ' Next the candidate is tried as a whole line of strLang2Dictionaries,
                            ' then with ChrW(8204) in place of the leading line feed.
                            KeywordPos = InStr(RequiredSpellFiles.strLang2Dictionaries, wNoSpace)
                            StepNo = 15
                            If KeywordPos > 0 Then
                                StepNo = 16
                                sd.WrongPhrase = W(0)
                                sd.SuggestedPhrase = W(1)
                                sd.StartPosition = CLng(Val(W(2)))
                                StepNo = 17
                                sd.EndPosition = CLng(Val(W(3)))
                                StepNo = 18
                                sd.HasSuggestion = True
                                StepNo = 19
                                b.Suggestion(d) = sd
                                StepNo = 20
                                d = d + 1
                                StepNo = 21
                            Else
                                StepNo = 21

                                KeywordPos = InStr(RequiredSpellFiles.strLang2Dictionaries, L2WordPlusSpace)
                                If KeywordPos > 0 Then
                                    StepNo = 22
                                    sd.WrongPhrase = W(0)
                                    sd.SuggestedPhrase = W(1)
                                    StepNo = 23
                                    sd.StartPosition = CLng(Val(W(2)))
                                    StepNo = 24
                                    sd.EndPosition = CLng(Val(W(3)))
                                    StepNo = 25
                                    sd.HasSuggestion = True
                                    b.Suggestion(d) = sd
                                    StepNo = 26
                                    d = d + 1
                                Else
                                    StepNo = 27
                                    Dim testNoSpace As String
                                    ' Spaces are replaced by ChrW(8204) and the joined form is
                                    ' looked up; a candidate without spaces is unchanged and moves
                                    ' on via Continue For, so only phrases containing a space
                                    ' reach the upper-cased check below.
                                    testNoSpace = Replace(wNoSpace, " ", ChrW(8204))
                                    If testNoSpace = wNoSpace Then Continue For

                                    StepNo = 16
                                    KeywordPos = InStr(RequiredSpellFiles.strLang2Dictionaries, testNoSpace)
                                    If KeywordPos > 0 Then
                                        sd.WrongPhrase = W(0)
                                        ' Here, and in the upper-cased check below,
                                        ' SuggestedPhrase is set to the lookup key itself,
                                        ' line-break characters included, rather than to W(1).
                                        sd.SuggestedPhrase = testNoSpace
                                        sd.StartPosition = CLng(Val(W(2)))
                                        sd.EndPosition = CLng(Val(W(3)))
                                        sd.HasSuggestion = True
                                        b.Suggestion(d) = sd
                                        d = d + 1
                                        Continue For
                                    End If

                                    StepNo = 17
                                    KeywordPos = InStr(RequiredSpellFiles.strLang2Dictionaries, wInputWord)
                                    If KeywordPos > 0 Then
                                        sd.WrongPhrase = W(0)
                                        sd.SuggestedPhrase = wInputWord
                                        sd.StartPosition = CLng(Val(W(2)))
                                        sd.EndPosition = CLng(Val(W(3)))
                                        sd.HasSuggestion = True
                                        b.Suggestion(d) = sd
                                        d = d + 1
                                    Else
                                        StepNo = 17
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

            Next
            ' Callers should test HasSuggestion both on the record and on each slot, since unused
            ' slots hold default values.
            If d > 0 Then b.HasSuggestion = True
            Return b
        Catch ex As Exception
            ' StepNo shows how far the function got; b keeps whatever suggestions were stored
            ' before the failure.
            MsgBox("mdlSpellCheck, Function Suggestions, Error " & StepNo & ":" & ex.Message)
        End Try
        Return b
    End Function
    ''' <summary>
    ''' Joins each language's dictionary text to its find string with a line break, then collapses
    ''' doubled line breaks. Replace makes a single pass, so three consecutive CRLFs become two
    ''' rather than one.
    ''' </summary>
    Public Sub PopulateDataset()

        Try
            DS.Tables.Add("Lang1")
            DS.Tables.Add("Lang2")

            Dim L1 = RequiredSpellFiles.strLang1Dictionaries & vbCrLf & RequiredSpellFiles.Lang1FindString
            Dim L2 = RequiredSpellFiles.strLang2Dictionaries & vbCrLf & RequiredSpellFiles.Lang2FindString
            L1 = Replace(L1, vbCrLf & vbCrLf, vbCrLf)
            L2 = Replace(L2, vbCrLf & vbCrLf, vbCrLf)
            MsgBox("The two strings merged")

        Catch ex As Exception
            MsgBox("mdlSpellCheck, Sub PopulateDataset, Error: " & ex.Message)
        End Try
    End Sub
End Module
