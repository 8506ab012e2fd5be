' Auto-corrects text in two configurable languages and applies a fixed set of Farsi rules, with
' every rule list read from text files under a spell folder. CorrectAll is the entry point.
' PopulateAll reloads the languages file and all lists into the module-level structures. The text
' then passes through capitalization and spacing, the two languages' find/replace tables and the
' Farsi stages, and finally loses stray spaces before punctuation. Each single-list stage returns
' a CorrectionResult whose Count holds only its own corrections; the calling wrapper adds that to
' RunningTotal, appends a line to LogReport and, for most stages, lowers RemainingRows by the size
' of the list used, so these shared fields describe one run at a time. Most word rules go through
' ReplaceWholeWord, which treats the punctuation list, extended with space, line breaks and
' Chr(157), as word boundaries.
Imports System.IO


Module mdlEZCorrect

    ''' <summary>
    ''' Only Count is used in this module: CorrectAll zeroes it, and each stage wrapper adds the
    ''' stage's Count, so it is the subtotal written to LogReport.
    ''' </summary>
    Public RunningTotal As CorrectionResult '=Corrected Text, Total corrections
    ''' <summary>
    ''' TotalRows is the estimated work for one run, and RemainingRows counts down from it as stages
    ''' finish. CorrectAll sets RemainingRows to 0 at the end, so code reading it during a run sees
    ''' a value between TotalRows and 0.
    ''' </summary>
    Public RemainingRows, TotalRows As Long
    Public AvailableLangs As Languages
    Public SpellFolder As String
    ''' <summary>
    ''' Filled by GetSpellArrays and read by every stage; its PunctuationsArray already includes the
    ''' six entries ExtendPunctuations appends.
    ''' </summary>
    Public RequiredSpellFiles As LanguageFoldersAndFiles
    Public FarsiSpecial As FarsiSpecialFiles
    ''' <summary>
    ''' Rebuilt on every run: GeneralCorrections assigns the header and first line, and each later
    ''' stage appends one line with its count and the subtotal.
    ''' </summary>
    Public LogReport As String

    ''' <summary>
    ''' Any exception from a stage is shown in a message box, and the function returns the result of
    ''' the last stage that finished, with RemainingRows left where it stopped.
    ''' </summary>
    Public Function CorrectAll(ByVal Txt As CorrectionResult, Optional ByVal Lan As String = "", Optional ByVal CorrectNimfaseleh As Boolean = True) As CorrectionResult
        Try
            ' Reloads every list from disk on each call, so edits to the spell files apply on the
            ' next run. The loaders catch their own errors, so an array that could not be loaded
            ' stays Nothing and makes the Length sum below throw into this Catch.
            PopulateAll()
            CorrectAll = Txt
            ' RunningTotal is the module-wide total that every stage adds to, so it must start at 0
            ' on each call.
            RunningTotal.Count = 0
            ' Sums the sizes of the lists the stages walk, as the work estimate for the progress
            ' counter. PunctuationsArray and AddSpaceAfterArray are counted here but no stage
            ' subtracts them, so they stay in RemainingRows with the 5% margin until it is set to
            ' 0.
            TotalRows = _
            RequiredSpellFiles.Lang2FindArray.Length + _
            RequiredSpellFiles.Lang1FindArray.Length + _
            RequiredSpellFiles.AddSpaceAfterArray.Length + _
            FarsiSpecial.NFAfterArray.Length + _
            FarsiSpecial.NFAfterHehArray.Length + _
            FarsiSpecial.NFBeforeArray.Length + _
            RequiredSpellFiles.PunctuationsArray.Length + _
            RequiredSpellFiles.ReplaceEverywhereFind.Length + _
            FarsiSpecial.AlefHamzehArray.Length + _
            FarsiSpecial.NimfaselehArray.Length + _
            FarsiSpecial.TanvinArray.Length + _
            FarsiSpecial.VavHamzehArray.Length

            ' Adds a 5% margin, and the Double product is converted back to Long, so 200 rows
            ' become 210.
            TotalRows = (1.05 * TotalRows)
            RemainingRows = TotalRows
            ' Capitalization and spacing run before the word lists, so list keys are matched
            ' against text that already has spaces after the listed punctuation marks.
            CorrectAll = GeneralCorrections(CorrectAll)
            'Correct the 2 languages
            CorrectAll = CorrectThe2Languages(CorrectAll)
            'Correct Farsi
            CorrectAll = CorrectFarsi(CorrectAll, CorrectNimfaseleh)
            ' With nimfaseleh correction off, every Chr(157) left in the text, whether from the
            ' input or from a list replacement, becomes a plain space.
            If CorrectNimfaseleh = False Then CorrectAll.Text = Replace(CorrectAll.Text, Chr(157), " ")

            'Space before punctuations correction
            CorrectAll.Text = Replace(CorrectAll.Text, " .", ".")
            CorrectAll.Text = Replace(CorrectAll.Text, " ,", ",")
            CorrectAll.Text = Replace(CorrectAll.Text, " ،", "،")
            ' A period followed by a space at a line end loses the space, for both LF and CR line
            ' breaks; none of these clean-ups are counted.
            CorrectAll.Text = Replace(CorrectAll.Text, ". " & vbLf, "." & vbLf)
            CorrectAll.Text = Replace(CorrectAll.Text, ". " & vbCr, "." & vbCr)
            ' Count here is the running total that CorrectFarsi returned, not one stage's count; a
            ' negative value is clamped to 0.
            If CorrectAll.Count < 1 Then CorrectAll.Count = 0
            RemainingRows = 0
        Catch ex As Exception
            MsgBox("Function CorrectAll: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Each step below resets its own Count, so T2.Count after a call is that step's total, which
    ''' is then added to RunningTotal and logged. CorrectShan has no list and does not lower
    ''' RemainingRows.
    ''' </summary>
    Public Function CorrectFarsi(ByVal T2 As CorrectionResult, Optional ByVal CorrectNimfaseleh As Boolean = True) As CorrectionResult
        T2 = CorrectAlefHamzeh(T2)
        RunningTotal.Count = RunningTotal.Count + T2.Count
        RemainingRows = RemainingRows - FarsiSpecial.AlefHamzehArray.Length
        LogReport = LogReport & vbCrLf & "Alef-Hamzeh: " & T2.Count & vbTab & "Subtotal: " & RunningTotal.Count

        'Correct Shan to Sha'n
        T2 = CorrectShan(T2)
        RunningTotal.Count = RunningTotal.Count + T2.Count
        LogReport = LogReport & vbCrLf & "Shan: " & T2.Count & vbTab & "Subtotal: " & RunningTotal.Count

        'Replace words everywhere else
        T2 = ReplaceEverywhere(T2)
        RunningTotal.Count = RunningTotal.Count + T2.Count
        RemainingRows = RemainingRows - RequiredSpellFiles.ReplaceEverywhereFind.Length
        LogReport = LogReport & vbCrLf & "ReplaceEverywhere: " & T2.Count & vbTab & "Subtotal: " & RunningTotal.Count

        'Correct Nimfaseleh
        If CorrectNimfaseleh = True Then
            T2 = CorrectNFAfter(T2)
            RunningTotal.Count = RunningTotal.Count + T2.Count
            RemainingRows = RemainingRows - FarsiSpecial.NFAfterArray.Length
            LogReport = LogReport & vbCrLf & "NF After: " & T2.Count & vbTab & "Subtotal: " & RunningTotal.Count

            T2 = CorrectNFAfterHeh(T2)
            RunningTotal.Count = RunningTotal.Count + T2.Count
            RemainingRows = RemainingRows - FarsiSpecial.NFAfterHehArray.Length
            LogReport = LogReport & vbCrLf & "NF After Heh: " & T2.Count & vbTab & "Subtotal: " & RunningTotal.Count

            T2 = CorrectNFBefore(T2)
            RunningTotal.Count = RunningTotal.Count + T2.Count
            RemainingRows = RemainingRows - FarsiSpecial.NFBeforeArray.Length
            LogReport = LogReport & vbCrLf & "NF Before: " & T2.Count & vbTab & "Subtotal: " & RunningTotal.Count

            T2 = CorrectNimfaselehWords(T2)
            RunningTotal.Count = RunningTotal.Count + T2.Count
            RemainingRows = RemainingRows - FarsiSpecial.NimfaselehArray.Length
            LogReport = LogReport & vbCrLf & "Nimfaseleh: " & T2.Count & vbTab & "Subtotal: " & RunningTotal.Count
        Else
            ' The skipped stages still take their list sizes off RemainingRows, so the counter
            ' reaches the same point as when they run.
            RemainingRows = RemainingRows - FarsiSpecial.NFAfterArray.Length
            RemainingRows = RemainingRows - FarsiSpecial.NFAfterHehArray.Length
            RemainingRows = RemainingRows - FarsiSpecial.NFBeforeArray.Length
            RemainingRows = RemainingRows - FarsiSpecial.NimfaselehArray.Length
        End If

        'Correct Tanvin
        T2 = CorrectTanvin(T2)
        RunningTotal.Count = RunningTotal.Count + T2.Count
        RemainingRows = RemainingRows - FarsiSpecial.TanvinArray.Length
        LogReport = LogReport & vbCrLf & "Tanvin: " & T2.Count & vbTab & "Subtotal: " & RunningTotal.Count

        'Correct Vav-Hamzeh
        T2 = CorrectVavHamzeh(T2)
        RunningTotal.Count = RunningTotal.Count + T2.Count
        RemainingRows = RemainingRows - FarsiSpecial.VavHamzehArray.Length
        LogReport = LogReport & vbCrLf & "Vav-Hamzeh: " & T2.Count & vbTab & "Subtotal: " & RunningTotal.Count
        ' Returns the running total since CorrectAll started, not only the Farsi count.
        ' CorrectAll keeps this as the overall Count.
        T2.Count = RunningTotal.Count
        Return T2
    End Function

    Public Function CorrectAlefHamzeh(ByVal T2 As CorrectionResult) As CorrectionResult
        Dim Key, Output As String
        Dim I As Long
        ' Count is zeroed once here and ReplaceWholeWord adds to it for every word, so the result
        ' is the total over the whole list.
        T2.Count = 0
        For I = 0 To FarsiSpecial.AlefHamzehArray.Length - 1
            Key = FarsiSpecial.AlefHamzehArray(I)
            ' Every "ا" in the listed word becomes "أ", and it is replaced only as a whole
            ' word through ReplaceWholeWord.
            Output = Replace(FarsiSpecial.AlefHamzehArray(I), "ا", "أ")
            T2 = ReplaceWholeWord(T2, Key, Output)
        Next I
        Return T2
    End Function

    Public Function CorrectShan(ByVal Txt As CorrectionResult) As CorrectionResult
        Dim Before, WithoutWord As String
        Dim TotalRow As Long
        ' The spaces on both sides make this a whole-word match, but the word at the very start or
        ' end of the text, or touching punctuation, is not matched.
        Dim StrWord As String = " شان "
        Dim NewWord As String = " شأن "
        CorrectShan = Txt
        CorrectShan.Count = 0
        If InStr(CorrectShan.Text, StrWord) > 0 Then
            Before = CorrectShan.Text
            CorrectShan.Text = Replace(CorrectShan.Text, StrWord, NewWord)
            ' Count comes from the length lost when every match is removed from the original, so
            ' it counts the same non-overlapping matches that Replace changed.
            WithoutWord = Replace(Before, StrWord, "")
            TotalRow = Len(Before) - Len(WithoutWord)
            ' Each replaced occurrence shortens WithoutWord by Len(StrWord), which is 5 here. For
            ' example, 10 characters removed gives Count = 2.
            If TotalRow > 0 Then CorrectShan.Count = TotalRow / Len(StrWord)
        End If
    End Function

    Public Function CorrectNFAfter(ByVal Txt As CorrectionResult) As CorrectionResult
        CorrectNFAfter = Txt
        Dim Key, Output As String
        Dim I As Long
        CorrectNFAfter.Count = 0
        For I = 0 To FarsiSpecial.NFAfterArray.Length - 1
            ' The match needs a space on both sides of the listed word, and the trailing space is
            ' swapped for Chr(157), joining the word to the next one. For example, " W next"
            ' becomes " W" & Chr(157) & "next".
            Key = " " & FarsiSpecial.NFAfterArray(I) & " "
            Output = " " & FarsiSpecial.NFAfterArray(I) & Chr(157)
            If InStr(CorrectNFAfter.Text, Key) > 0 Then
                ' Counted before Replace changes the text; NumOf and Replace both take
                ' non-overlapping matches from left to right, so the count equals the number of
                ' replacements.
                CorrectNFAfter.Count = CorrectNFAfter.Count + NumOf(CorrectNFAfter.Text, Key)
                CorrectNFAfter.Text = Replace(CorrectNFAfter.Text, Key, Output)
            End If
        Next
    End Function

    Public Function CorrectNFAfterHeh(ByVal Txt As CorrectionResult) As CorrectionResult
        Dim Key As String = ""
        Dim Output2 As String
        Dim I As Long
        Dim K As Long

        CorrectNFAfterHeh = Txt
        'Punctuation And Farsi-Specific
        CorrectNFAfterHeh.Count = 0
        For I = 0 To FarsiSpecial.NFAfterHehArray.Length - 1
            ' Matches a word ending in ه, then a space, then the listed word. The outer test is a
            ' shortcut that skips the punctuation loop when this pair does not occur at all.
            Key = "ه " & FarsiSpecial.NFAfterHehArray(I)
            ' InStr's position is used as a Boolean here, so any position above 0 counts as found.
            If InStr(CorrectNFAfterHeh.Text, Key) Then
                For K = 0 To RequiredSpellFiles.PunctuationsArray.Length - 1
                    ' Key is rebuilt on each pass because the previous pass appended a punctuation
                    ' entry to it.
                    Key = "ه " & FarsiSpecial.NFAfterHehArray(I)
                    Key = Key & RequiredSpellFiles.PunctuationsArray(K)
                    If InStr(CorrectNFAfterHeh.Text, Key) > 0 Then
                        ' The space after ه becomes Chr(157) and the punctuation entry after the
                        ' word is kept, so only complete listed words are joined. For example,
                        ' with "." as an entry, "Xه W." becomes "Xه" & Chr(157) & "W.".
                        Output2 = "ه" & Chr(157) & FarsiSpecial.NFAfterHehArray(I) & RequiredSpellFiles.PunctuationsArray(K)
                        CorrectNFAfterHeh.Count = CorrectNFAfterHeh.Count + NumOf(CorrectNFAfterHeh.Text, Key)
                        CorrectNFAfterHeh.Text = Replace(CorrectNFAfterHeh.Text, Key, Output2)
                    End If
                Next
            End If
        Next
    End Function

    Public Function CorrectNFBefore(ByVal T2 As CorrectionResult) As CorrectionResult
        Dim Key, Output As String
        Dim I, K As Long
        T2.Count = 0
        For I = 0 To FarsiSpecial.NFBeforeArray.Length - 1
            Key = " " & FarsiSpecial.NFBeforeArray(I)
            If InStr(T2.Text, Key) > 0 Then
                For K = 0 To RequiredSpellFiles.PunctuationsArray.Length - 1
                    ' Requiring a punctuation entry after the word leaves alone longer words that
                    ' start with the listed one.
                    Key = " " & FarsiSpecial.NFBeforeArray(I) & RequiredSpellFiles.PunctuationsArray(K)
                    If InStr(T2.Text, Key) > 0 Then
                        ' Here the space before the listed word becomes Chr(157), joining it to
                        ' the preceding word. For example, "X W " becomes "X" & Chr(157) & "W ",
                        ' since a space is a punctuation entry.
                        Output = Chr(157) & FarsiSpecial.NFBeforeArray(I) & RequiredSpellFiles.PunctuationsArray(K)
                        T2.Count = T2.Count + NumOf(T2.Text, Key)
                        T2.Text = Replace(T2.Text, Key, Output)
                    End If
                Next
            End If
        Next
        Return T2
    End Function

    Public Function CorrectNimfaselehWords(ByVal T2 As CorrectionResult) As CorrectionResult
        Dim Key, Output As String
        Dim I As Long
        T2.Count = 0
        For I = 0 To FarsiSpecial.NimfaselehArray.Length - 1
            Key = FarsiSpecial.NimfaselehArray(I)
            ' Chr(32) is a space, so a listed phrase "A B" is written as "A" & Chr(157) & "B", and
            ' only where the whole phrase has boundary entries on both sides.
            Output = Replace(FarsiSpecial.NimfaselehArray(I), Chr(32), Chr(157))
            T2 = ReplaceWholeWord(T2, Key, Output)
        Next
        Return T2
    End Function

    Public Function CorrectTanvin(ByVal T2 As CorrectionResult) As CorrectionResult
        Dim Key, Output As String
        Dim I As Long
        T2.Count = 0
        For I = 0 To FarsiSpecial.TanvinArray.Length - 1
            Key = FarsiSpecial.TanvinArray(I)
            ' The mark is appended to the listed word. Because ReplaceWholeWord needs a boundary
            ' entry right after the key, a word that already carries the mark does not match
            ' again, unless the mark is itself in PunctuationsArray.
            Output = FarsiSpecial.TanvinArray(I) & "ً"
            T2 = ReplaceWholeWord(T2, Key, Output)
        Next
        Return T2
    End Function

    Public Function CorrectVavHamzeh(ByVal T2 As CorrectionResult) As CorrectionResult
        Dim Key, Output As String
        Dim I As Long
        T2.Count = 0
        For I = 0 To FarsiSpecial.VavHamzehArray.Length - 1
            Key = FarsiSpecial.VavHamzehArray(I)
            ' Every "و" in the listed word becomes "ؤ", and it is replaced only as a whole
            ' word through ReplaceWholeWord.
            Output = Replace(FarsiSpecial.VavHamzehArray(I), "و", "ؤ")
            T2 = ReplaceWholeWord(T2, Key, Output)
        Next
        Return T2
    End Function

    ''' <summary>
    ''' Returns the text after both languages with Count holding only the language 2 count; the next
    ''' stage resets Count, and the totals live in RunningTotal.
    ''' </summary>
    Public Function CorrectThe2Languages(ByVal T2 As CorrectionResult) As CorrectionResult
        'Correct Lang1
        T2 = ReplaceLang1Words(T2)
        RunningTotal.Count = RunningTotal.Count + T2.Count
        RemainingRows = RemainingRows - RequiredSpellFiles.Lang1FindArray.Length
        LogReport = LogReport & vbCrLf & "Language 1 Auto-Correct: " & T2.Count & vbTab & "Subtotal: " & RunningTotal.Count

        'Correct Lang2
        T2 = ReplaceLang2Words(T2)
        RunningTotal.Count = RunningTotal.Count + T2.Count
        RemainingRows = RemainingRows - RequiredSpellFiles.Lang2FindArray.Length
        LogReport = LogReport & vbCrLf & "Language 2 Auto-Correct: " & T2.Count & vbTab & "Subtotal: " & RunningTotal.Count
        Return T2
    End Function

    Public Function ReplaceLang1Words(ByVal T2 As CorrectionResult) As CorrectionResult
        Dim Key, Output As String
        Dim I As Long
        T2.Count = 0
        For I = 0 To RequiredSpellFiles.Lang1FindArray.Length - 1
            '1. Replace lower-case versions
            Key = RequiredSpellFiles.Lang1FindArray(I)
            Output = RequiredSpellFiles.Lang1ReplaceArray(I)
            T2 = ReplaceWholeWord(T2, Key, Output)

            '2. If it wasn't an English word (like i),
            If Key = "i" Then Continue For

            '3. Capitalize first letters, and
            '4. Replace Capitalized versions (like I)
            Key = RequiredSpellFiles.Lang1FindArray(I)
            Output = RequiredSpellFiles.Lang1ReplaceArray(I)
            ' Asc values 97 to 122 are ASCII a to z, and subtracting 32 gives the capital, so a
            ' pair "teh" to "the" also turns "Teh" into "The". Keys starting with any other
            ' character stay as they are, and the second call then repeats the first. Asc of an
            ' empty entry throws, which ends the run in CorrectAll's Catch.
            If Asc(Output) >= 97 And Asc(Output) <= 122 Then Output = Chr(Asc(Output) - 32) _
                & Right(Output, Len(Output) - 1)
            If Asc(Key) >= 97 And Asc(Key) <= 122 Then Key = Chr(Asc(Key) - 32) _
                & Right(Key, Len(Key) - 1)
            T2 = ReplaceWholeWord(T2, Key, Output)
        Next I
        Return T2
    End Function

    ''' <summary>
    ''' A counts as a whole word when a punctuation entry sits right before it and another right
    ''' after it, and both entries are kept around the replacement. Count is added to the incoming
    ''' T2.Count and never reset, so callers zero it before their list loop.
    ''' </summary>
    Public Function ReplaceWholeWord(ByVal T2 As CorrectionResult, ByVal A As String, ByVal B As String) As CorrectionResult
        Dim AA As String = A
        Dim BB As String = B

        Dim T As String

        ' A cheap pre-test on the bare word: when it does not occur at all, none of the prefix and
        ' suffix pairs are tried.
        If InStr(T2.Text, A) > 0 Then
            Dim Y, Z As Long
            For Y = 0 To RequiredSpellFiles.PunctuationsArray.Length - 1
                'Make sure punctuations will never start with '
                If RequiredSpellFiles.PunctuationsArray(Y) = "'" Then Y = Y + 1

                ' A is restored from AA on each pass because the previous pass prefixed it.
                A = AA
                A = RequiredSpellFiles.PunctuationsArray(Y) & A
                ' The word at the very start or end of Text has no character on that side, so it
                ' matches only if PunctuationsArray holds an empty entry.
                If InStr(T2.Text, A) > 0 Then
                    T = A
                    For Z = 0 To RequiredSpellFiles.PunctuationsArray.Length - 1
                        'Make sure punctuations will never start with '
                        If RequiredSpellFiles.PunctuationsArray(Z) = "'" Then Z = Z + 1

                        A = T
                        ' T holds the prefix plus the word, so every suffix is tried on the same
                        ' base. For example, with A = "teh", B = "the", prefix " " and suffix ".",
                        ' " teh." becomes " the.".
                        A = A & RequiredSpellFiles.PunctuationsArray(Z)
                        If InStr(T2.Text, A) > 0 Then
                            B = BB
                            B = RequiredSpellFiles.PunctuationsArray(Y) & B & RequiredSpellFiles.PunctuationsArray(Z)
                            T2.Count = T2.Count + NumOf(T2.Text, A)
                            T2.Text = Replace(T2.Text, A, B)
                        End If
                    Next Z
                End If
            Next Y
        End If
        Return T2
    End Function

    ''' <summary>
    ''' Unlike language 1 there is no capitalized second pass, so language 2 entries match only in
    ''' the case they are written in.
    ''' </summary>
    Public Function ReplaceLang2Words(ByVal T2 As CorrectionResult) As CorrectionResult
        Dim Key, Output As String
        Dim I As Long
        T2.Count = 0
        For I = 0 To RequiredSpellFiles.Lang2FindArray.Length - 1
            '1. Replace lower-case versions
            Key = RequiredSpellFiles.Lang2FindArray(I)
            Output = RequiredSpellFiles.Lang2ReplaceArray(I)
            T2 = ReplaceWholeWord(T2, Key, Output)
        Next I
        Return T2
    End Function

    Public Function GeneralCorrections(ByVal T2 As CorrectionResult) As CorrectionResult
        T2 = CapitalizeFirstLetters(T2)
        RunningTotal.Count = RunningTotal.Count + T2.Count
        ' Assigns rather than appends, so this starts a fresh report. GeneralCorrections must run
        ' before the other stages, which append to it.
        LogReport = "EZ Correct Report" & vbCrLf & "Capitalization: " & T2.Count & " items" & vbTab & "Subtotal: " & RunningTotal.Count
        ' Spacing runs after capitalization, so a letter that only gets its space after
        ' punctuation here, as in "end.next", stays lowercase in this run.
        T2 = SpaceAfterPunctuations(T2)
        RunningTotal.Count = RunningTotal.Count + T2.Count
        LogReport = LogReport & vbCrLf & "Space after punctuation: " & T2.Count & vbTab & "Subtotal: " & RunningTotal.Count
        Return T2
    End Function

    Public Function CapitalizeFirstLetters(ByVal T2 As CorrectionResult) As CorrectionResult
        Dim SearchFor As Long = 9
        Dim I, J As Long
        ' Each entry is a trigger, and a lowercase ASCII letter right after it is capitalized.
        ' Entry 5 is a lone double quote, so letters after both opening and closing quotes are
        ' capitalized. Entry 9 covers letters at the start of a line, but the first letter of the
        ' whole text has no trigger before it and is left alone.
        Dim Capitalize(SearchFor) As String
        Capitalize(0) = ": "
        Capitalize(1) = "   "
        Capitalize(2) = "? "
        Capitalize(3) = ". "
        Capitalize(4) = "! "
        Capitalize(5) = """"
        Capitalize(6) = "- "
        Capitalize(7) = "M: "
        Capitalize(8) = "   "
        Capitalize(9) = vbLf
        CapitalizeFirstLetters.Count = 0
        CapitalizeFirstLetters.Text = T2.Text
        For I = 0 To SearchFor
            If InStr(CapitalizeFirstLetters.Text, Capitalize(I)) > 0 Then
                ' J runs over the codes of a to z, and Chr(J - 32) is the matching capital; for
                ' example, "? where" becomes "? Where" and adds 1 to Count.
                For J = 97 To 122
                    CapitalizeFirstLetters.Count = CapitalizeFirstLetters.Count + NumOf(CapitalizeFirstLetters.Text, Capitalize(I) & Chr(J))
                    CapitalizeFirstLetters.Text = Replace(CapitalizeFirstLetters.Text, Capitalize(I) & Chr(J), Capitalize(I) & Chr(J - 32))
                Next J
            End If
        Next
        ' Collapses any run of dots after "Mr" to one. The loop repeats because each Replace pass
        ' shortens a run by only one: "Mr..." becomes "Mr.." and then "Mr.". These changes are not
        ' counted.
        While InStr(CapitalizeFirstLetters.Text, "Mr..") > 0
            CapitalizeFirstLetters.Text = Replace(CapitalizeFirstLetters.Text, "Mr..", "Mr.")
        End While
    End Function

    ''' <summary>
    ''' Count is zeroed first and these replacements are not counted, so the returned Count is
    ''' always 0.
    ''' </summary>
    Public Function CorrectTimes(ByVal ctT As CorrectionResult)
        ctT.Count = 0
        Dim Result As CorrectionResult = ctT
        ' i runs from 0 to 9, so "10: 30" becomes "10:30". If ":" or "," is in AddSpaceAfterArray,
        ' this removes the space that pass put before a digit, though for "," only before 0.
        For i = 0 To 9
            Result.Text = Replace(Result.Text, ": " & i, ":" & i)
        Next
        Result.Text = Replace(Result.Text, ", 0", ",0")
        RunningTotal.Count = RunningTotal.Count + Result.Count
        ' The function has no As clause, so this returns the structure as Object, and
        ' SpaceAfterPunctuations reads .Text from it late bound.
        Return Result
    End Function

    Public Function ReplaceEverywhere(ByVal T2 As CorrectionResult) As CorrectionResult
        T2.Count = 0
        Dim I As Long
        Dim FoundStr, ReplaceWithStr As String
        For I = 0 To RequiredSpellFiles.ReplaceEverywhereFind.Length - 1
            FoundStr = RequiredSpellFiles.ReplaceEverywhereFind(I)
            ' Plain substring replacement with no word boundaries, so a find string also matches
            ' inside longer words. Entries run in file order, and each sees the text left by the
            ' ones before it; find and replace come from columns 0 and 1 of the same rows.
            If InStr(T2.Text, FoundStr) > 0 Then
                ReplaceWithStr = RequiredSpellFiles.ReplaceEverywhereReplace(I)
                T2.Count = T2.Count + NumOf(T2.Text, FoundStr)
                T2.Text = Replace(T2.Text, FoundStr, ReplaceWithStr)
            End If
        Next
        Return T2
    End Function

    Public Function SpaceAfterPunctuations(ByVal Txt As CorrectionResult) As CorrectionResult
        Dim I As Long
        Dim S1 As String
        Txt.Count = 0
        SpaceAfterPunctuations = Txt
        For I = 0 To RequiredSpellFiles.AddSpaceAfterArray.Length - 1
            S1 = SpaceAfterPunctuations.Text
            ' Each mark first gets a space after every occurrence, then any resulting double space
            ' is cut back to one, so a mark that already had a space ends with exactly one.
            SpaceAfterPunctuations.Text = Replace(SpaceAfterPunctuations.Text, RequiredSpellFiles.AddSpaceAfterArray(I), RequiredSpellFiles.AddSpaceAfterArray(I) & " ")
            SpaceAfterPunctuations.Text = Replace(SpaceAfterPunctuations.Text, RequiredSpellFiles.AddSpaceAfterArray(I) & "  ", RequiredSpellFiles.AddSpaceAfterArray(I) & " ")
            ' Counts corrections as the net growth in length. For example, "a,b, c" becomes
            ' "a, b, c", 1 longer, so Count goes up by 1 for ",".
            SpaceAfterPunctuations.Count = SpaceAfterPunctuations.Count + Len(SpaceAfterPunctuations.Text) - Len(S1)
        Next
        ' Pulls a quote back against the word before it when a period, comma, space, question mark
        ' or exclamation mark follows: 'said ".' becomes 'said".'. These changes are not counted.
        SpaceAfterPunctuations.Text = Replace(SpaceAfterPunctuations.Text, " """ & ".", """" & ".")
        SpaceAfterPunctuations.Text = Replace(SpaceAfterPunctuations.Text, " """ & ",", """" & ",")
        SpaceAfterPunctuations.Text = Replace(SpaceAfterPunctuations.Text, " """ & " ", """" & " ")
        SpaceAfterPunctuations.Text = Replace(SpaceAfterPunctuations.Text, " """ & "?", """" & "?")
        SpaceAfterPunctuations.Text = Replace(SpaceAfterPunctuations.Text, " """ & "!", """" & "!")
        ' Only the text is taken from CorrectTimes, which returns Count as 0, so this stage keeps its
        ' count.
        SpaceAfterPunctuations.Text = CorrectTimes(SpaceAfterPunctuations).Text
    End Function

    ''' <summary>
    ''' Counts non-overlapping matches from the length lost when all are removed; for example,
    ''' "abab" with "ab" loses 4 characters, and 4 \ 2 = 2. An empty Exp removes nothing, so K is 0
    ''' and the division is never reached.
    ''' </summary>
    Public Function NumOf(ByVal Txt As String, ByVal Exp As String) As Long
        Dim T1, T2 As String
        Dim K As Long
        NumOf = 0
        If InStr(Txt, Exp) > 0 Then
            T1 = Txt
            T2 = Replace(T1, Exp, "")
            K = Len(T1) - Len(T2)
            If K > 0 Then NumOf = NumOf + (K \ Len(Exp))
        End If
    End Function

    Public Function GetFilesString(ByVal Path As String, Optional ByVal Ext As String = "*.txt") As String
        Dim Files() As String
        Dim Filepath As String
        Dim strD As String = Nothing
        Try
            Files = GetFileNames(Path, Ext)
            If Files.Length > 0 Then
                For Each Filepath In Files
                    ' Each file's text is preceded by a line break, and strD starts as Nothing,
                    ' which concatenates as an empty string. With no matching files Nothing is
                    ' returned, and a failure shows a message and returns what was joined so far.
                    strD = strD & vbNewLine & IO.File.ReadAllText(Filepath)
                Next
                ' A single pass merges each pair of CRLFs into one, so three in a row become two.
                strD = Replace(strD, vbCrLf & vbCrLf, vbCrLf)
            End If
        Catch ex As Exception
            MsgBox("Code 3:" & ex.Message)
        End Try
        Return strD
    End Function

    Public Function ParseAllCSV(ByVal FolderPathAndName As String, Optional ByVal Ext As String = "*.tx", Optional ByVal ColumnIndex As Integer = 0) As String()
        'ColumnIndex: 0=First column, 1=Second column etc.
        Dim CSVarray() As String = {}
        Dim Filenames() As String
        Dim Filepath As String
        Try
            Filenames = GetFileNames(FolderPathAndName, Ext)

            For Each Filepath In Filenames
                Dim TempArray() As String = {}
                TempArray = ParseCSV(Filepath, ColumnIndex)
                ' Columns of all files are joined in the order GetFiles lists them. The find and
                ' replace arrays are built by two separate calls, so they stay paired only while
                ' both calls list the same files in the same order. If ParseCSV returns Nothing
                ' for a file, MergeStringArrays throws on its Length, and this Catch returns the
                ' files merged before it.
                CSVarray = MergeStringArrays(CSVarray, TempArray)
            Next
        Catch ex As Exception
            MsgBox("Function ParseAllCSV" & ex.Message)
        End Try
        Return CSVarray
    End Function

    Public Function MergeStringArrays(ByVal FirstArray As String(), ByVal SecondArray As String()) As String()
        Dim ReturnArray() As String = {}
        Dim FirstLength, SecondLength As Integer
        FirstLength = FirstArray.Length
        SecondLength = SecondArray.Length
        Try
            ' Resized to the combined last index, so two empty inputs give ReDim(-1), an empty
            ' array. The Length reads sit outside the Try, so a Nothing input throws to the
            ' caller.
            ReDim ReturnArray(FirstLength + SecondLength - 1)
            Array.Copy(FirstArray, ReturnArray, FirstLength)
            Array.ConstrainedCopy(SecondArray, 0, ReturnArray, FirstLength, SecondLength)
        Catch ex As Exception
            MsgBox("Function Merge STring Arrays" & ex.Message)
        End Try
        Return ReturnArray
    End Function

    ''' <summary>
    ''' Each row is split on tabs and one column is kept. Rows without a tab, such as blank lines,
    ''' are skipped for every column alike, so the columns of one file stay paired by index. An
    ''' empty file gives an empty array, and an unreadable file gives Nothing.
    ''' </summary>
    Public Function ParseCSV(ByVal FilePathAndName As String, Optional ByVal ColumnIndex As Integer = 0) As String()
        'ColumnIndex: 0=First column, 1=Second column etc.
        Dim Rows() As String
        Dim ColumnArray() As String = Nothing
        Dim CurrentRow() As String
        Try
            Rows = File.ReadAllLines(FilePathAndName).Where(Function(Row) InStr(Row, vbTab) > 0).ToArray()
            ReDim ColumnArray(Rows.Length - 1)
            For i = 0 To Rows.Length - 1
                CurrentRow = Split(Rows(i), vbTab)
                ' Each kept row has at least one tab, so columns 0 and 1 always exist. A higher
                ' ColumnIndex on a shorter row throws, and after the message the partly filled
                ' array is returned with Nothing in the unfilled slots.
                ColumnArray(i) = CurrentRow(ColumnIndex)
            Next
        Catch ex As Exception
            MsgBox("Code 5" & ex.Message & " There was a problem in file: " & FilePathAndName & "Row: " & i & "Make sure the values are tab-delimited and each row has only one line of text.")
        End Try
        Return ColumnArray
    End Function

    Public Function GetFileNames(ByVal Path As String, Optional ByVal Ext As String = "*.txt") As String()
        ' Directory.GetFiles throws when the folder is missing; both callers in this module wrap
        ' the call in a Try.
        Return Directory.GetFiles(Path, Ext)
    End Function

    Public Function GetSPFolderPath() As String
        Dim MyDocumentsFolder As String = My.Application.Info.DirectoryPath & "\spell\"
        Dim ROOTMyDocumentsFolder As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Sydedor\EZ Transcribe\spell\"
        Dim OLDNVAR As String = "c:\EZTSpell\"
        Dim SPTemp As String
        Try
            ' Checked in order: the spell folder under the user's Documents, then a fixed folder
            ' on drive C, then the spell folder beside the program, which is used even if it does
            ' not exist. Every choice ends with a backslash, so names are appended directly.
            If Directory.Exists(ROOTMyDocumentsFolder) = True Then
                SPTemp = ROOTMyDocumentsFolder
            ElseIf Directory.Exists(OLDNVAR) = True Then
                SPTemp = OLDNVAR
            Else
                SPTemp = MyDocumentsFolder
            End If
            GetSPFolderPath = SPTemp
        Catch ex As Exception
            MsgBox("Function ParseCSV" & ex.Message)
            Return ""
        End Try
    End Function

    Public Sub GetLanguages()
        Try
            Dim lns As String() = File.ReadAllLines(My.Application.Info.DirectoryPath & "\languages.txt")
            Dim CSVarray() As String
            ' The fourth line describes language 1 and the fifth, if present, language 2. Fields
            ' are tab-separated; field 0 is the folder name and field 3 a comma-separated list
            ' kept in the Alt array. With too few lines or fields the index throws, and the Catch
            ' keeps any fields already set.
            CSVarray = Split(lns(3), vbTab)

            AvailableLangs.Lang1 = CSVarray(0)
            AvailableLangs.Lang1Alt = Split(CSVarray(3), ",")

            ' Without a fifth line, Lang2 keeps its earlier value, and the language 2 paths are
            ' built from that value.
            If lns.Length > 4 Then
                CSVarray = Split(lns(4), vbTab)
                AvailableLangs.Lang2 = CSVarray(0)
                AvailableLangs.Lang2Alt = Split(CSVarray(3), ",")
            End If

        Catch ex As Exception
            MsgBox("Sub GetLanguages" & ex.Message)
        End Try
    End Sub

    Public Sub GetLanguageFolders()
        ' GetLanguages and GetSPFolderPath must run first because every path below is SpellFolder
        ' plus a language name.
        GetLanguages()
        SpellFolder = GetSPFolderPath()

        RequiredSpellFiles.Lang1AutoCorrectFolder = SpellFolder & AvailableLangs.Lang1 & "\auto-correct"
        RequiredSpellFiles.Lang2AutoCorrectFolder = SpellFolder & AvailableLangs.Lang2 & "\auto-correct"
        RequiredSpellFiles.Lang1DictionariesFolder = SpellFolder & AvailableLangs.Lang1 & "\dictionary"
        RequiredSpellFiles.Lang2DictionariesFolder = SpellFolder & AvailableLangs.Lang2 & "\dictionary"
        RequiredSpellFiles.Lang1Folder = SpellFolder & AvailableLangs.Lang1 & "\"
        RequiredSpellFiles.Lang2Folder = SpellFolder & AvailableLangs.Lang2 & "\"

        RequiredSpellFiles.Lan1NewWordsFile = SpellFolder & AvailableLangs.Lang1 & "\dictionary\NewWords.txt"
        RequiredSpellFiles.Lan2NewWordsFile = SpellFolder & AvailableLangs.Lang2 & "\dictionary\NewWords.txt"
        RequiredSpellFiles.PunctuationsFile = SpellFolder & "punctuations.txt"
        RequiredSpellFiles.AddSpaceAfterFile = SpellFolder & "AddSpaceAfter.txt"
        RequiredSpellFiles.ReplaceEverywhereFile = SpellFolder & "ReplaceEveryWhere.txt"
    End Sub

    Public Sub ExtendPunctuations()
        ' Z is the last index of TA, so six entries are added. For example, with 10 lines from
        ' punctuations.txt, S = 10, the array is resized to indexes 0 to 15 and TA fills 10 to 15.
        Dim Z As Long = 5
        Dim S As Long
        S = RequiredSpellFiles.PunctuationsArray.Length
        Dim TA(-1) As String
        ReDim TA(Z)
        TA(0) = vbLf
        TA(1) = vbCr
        TA(2) = Chr(157)
        TA(3) = Chr(34)
        TA(4) = " "
        TA(5) = "ِ "

        ' Appends to whatever PunctuationsArray holds, so it must follow a fresh read of the file,
        ' as in GetSpellArrays, or the six entries would be added again.
        ReDim Preserve RequiredSpellFiles.PunctuationsArray(S + Z)
        Array.ConstrainedCopy(TA, 0, RequiredSpellFiles.PunctuationsArray, S, Z + 1)
    End Sub

    Public Sub GetSpellArrays()
        Try
            ' GetLanguageFolders must run first, since every path below comes from it. One Try
            ' covers all loads, so the first failure skips the rest, leaving those fields as they
            ' were before this call.
            GetLanguageFolders()
            RequiredSpellFiles.strLang1Dictionaries = GetFilesString(RequiredSpellFiles.Lang1DictionariesFolder, "*.txt")
            RequiredSpellFiles.strLang2Dictionaries = GetFilesString(RequiredSpellFiles.Lang2DictionariesFolder, "*.txt")
            RequiredSpellFiles.Lang1FindArray = ParseAllCSV(RequiredSpellFiles.Lang1AutoCorrectFolder, "*.txt", 0)
            RequiredSpellFiles.Lang1ReplaceArray = ParseAllCSV(RequiredSpellFiles.Lang1AutoCorrectFolder, "*.txt", 1)
            RequiredSpellFiles.Lang2FindArray = ParseAllCSV(RequiredSpellFiles.Lang2AutoCorrectFolder, "*.txt", 0)
            RequiredSpellFiles.Lang2ReplaceArray = ParseAllCSV(RequiredSpellFiles.Lang2AutoCorrectFolder, "*.txt", 1)
            RequiredSpellFiles.Lang1FindString = GetFilesString(RequiredSpellFiles.Lang1AutoCorrectFolder, "*.txt")
            RequiredSpellFiles.Lang2FindString = GetFilesString(RequiredSpellFiles.Lang2AutoCorrectFolder, "*.txt")
            RequiredSpellFiles.AddSpaceAfterArray = IO.File.ReadAllLines(RequiredSpellFiles.AddSpaceAfterFile)
            RequiredSpellFiles.PunctuationsArray = IO.File.ReadAllLines(RequiredSpellFiles.PunctuationsFile)
            ' The added space, line breaks, Chr(157) and double quote let ReplaceWholeWord and the
            ' NF stages treat those characters as word boundaries.
            ExtendPunctuations()
            RequiredSpellFiles.ReplaceEverywhereFind = ParseCSV(RequiredSpellFiles.ReplaceEverywhereFile, 0)
            RequiredSpellFiles.ReplaceEverywhereReplace = ParseCSV(RequiredSpellFiles.ReplaceEverywhereFile, 1)
            RequiredSpellFiles.Lang1NewWordsString = IO.File.ReadAllText(RequiredSpellFiles.Lan1NewWordsFile)
            RequiredSpellFiles.Lang2NewWordsString = IO.File.ReadAllText(RequiredSpellFiles.Lan2NewWordsFile)

        Catch ex As Exception
            MsgBox("Number 1" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds paths from SpellFolder, which is set only in GetSpellArrays. PopulateAll must
    ''' call that first.
    ''' </summary>
    Public Sub GetFarsiSpecial()
        FarsiSpecial.NFAfter = SpellFolder & "Farsi\NFAfter.txt"
        FarsiSpecial.NFAfterHeh = SpellFolder & "Farsi\NFAfterHeh.txt"
        FarsiSpecial.NFBefore = SpellFolder & "Farsi\NFBefore.txt"
        FarsiSpecial.AlefHamzeh = SpellFolder & "Farsi\alef-hamzeh.txt"
        FarsiSpecial.Nimfaseleh = SpellFolder & "Farsi\Nimfaseleh.txt"
        FarsiSpecial.Tanvin = SpellFolder & "Farsi\Tanvin.txt"
        FarsiSpecial.VavHamzeh = SpellFolder & "Farsi\vav-hamzeh.txt"
        Try
            ' The lists load in this order under one Try, so a missing file leaves its array and
            ' all later ones as they were. Lines are kept as read, so a blank line becomes an
            ' empty entry.
            FarsiSpecial.AlefHamzehArray = IO.File.ReadAllLines(FarsiSpecial.AlefHamzeh)
            FarsiSpecial.NFAfterArray = IO.File.ReadAllLines(FarsiSpecial.NFAfter)
            FarsiSpecial.NFAfterHehArray = IO.File.ReadAllLines(FarsiSpecial.NFAfterHeh)
            FarsiSpecial.NFBeforeArray = IO.File.ReadAllLines(FarsiSpecial.NFBefore)
            FarsiSpecial.NimfaselehArray = IO.File.ReadAllLines(FarsiSpecial.Nimfaseleh)
            FarsiSpecial.TanvinArray = IO.File.ReadAllLines(FarsiSpecial.Tanvin)
            FarsiSpecial.VavHamzehArray = IO.File.ReadAllLines(FarsiSpecial.VavHamzeh)
        Catch ex As Exception
            MsgBox("2" & ex.Message)
        End Try
    End Sub

    Public Sub PopulateAll()
        GetSpellArrays()
        GetFarsiSpecial()
    End Sub

    ''' <summary>
    ''' Holds each Farsi list's file path and its lines; GetFarsiSpecial sets the paths before
    ''' reading the arrays from them.
    ''' </summary>
    Public Structure FarsiSpecialFiles
        Public VavHamzeh As String
        Public AlefHamzeh As String
        Public Nimfaseleh As String
        Public Tanvin As String
        Public NFAfter As String
        Public NFAfterHeh As String
        Public NFBefore As String
        Public VavHamzehArray() As String
        Public AlefHamzehArray() As String
        Public NimfaselehArray() As String
        Public TanvinArray() As String
        Public NFAfterArray() As String
        Public NFAfterHehArray() As String
        Public NFBeforeArray() As String
    End Structure

    ''' <summary>
    ''' Paths are built by GetLanguageFolders and contents loaded by GetSpellArrays. The Find and
    ''' Replace arrays of each language, and of ReplaceEverywhere, are paired by index.
    ''' </summary>
    Public Structure LanguageFoldersAndFiles
        Public Lang1DictionariesFolder As String
        Public Lang1AutoCorrectFolder As String
        Public Lang2DictionariesFolder As String
        Public Lang2AutoCorrectFolder As String
        Public Lang1Folder As String
        Public Lang2Folder As String

        Public Lan1NewWordsFile As String
        Public Lan2NewWordsFile As String

        Public Lang1NewWordsString As String
        Public Lang2NewWordsString As String

        Public strLang1Dictionaries As String
        Public strLang2Dictionaries As String

        Public Lang1FindArray() As String
        Public Lang1FindString As String
        Public Lang2FindArray() As String
        Public Lang2FindString As String
        Public Lang1ReplaceArray() As String
        Public Lang2ReplaceArray() As String
        Public L1ReplaceString As String
        Public L2ReplaceString As String
        Public L1TotalWordsToReplace As Long
        Public L2TotalWordsToReplace As Long

        Public PunctuationsFile As String
        Public PunctuationsArray() As String
        Public ReplaceEverywhereFile As String
        Public ReplaceEverywhereFind() As String
        Public ReplaceEverywhereReplace() As String
        Public AddSpaceAfterFile As String
        Public AddSpaceAfterArray() As String
    End Structure

    ''' <summary>
    ''' Filled by GetLanguages from languages.txt; Lang1 and Lang2 name the language folders under
    ''' SpellFolder.
    ''' </summary>
    Public Structure Languages
        Public Lang1 As String
        Public Lang2 As String
        Public Lang1Alt() As String
        Public Lang2Alt() As String
    End Structure

    ''' <summary>
    ''' Text holds the text and Count the corrections counted by the last stage that returned it.
    ''' </summary>
    Public Structure CorrectionResult
        Public Text As String
        Public Count As Long
    End Structure

End Module
