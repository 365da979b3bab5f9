Imports System.Runtime.InteropServices
Imports System.Drawing.Printing

Partial Public Class Application
    Inherits UserControl

    ''' <summary>
    ''' Shapes TextEditor's text for right-to-left display, collects one font entry per output
    ''' character, and passes text, entries and alignment to a script through the CATIA
    ''' SystemService.
    ''' </summary>
    Private Sub CreateButton_Click(sender As Object, e As EventArgs) Handles CreateButton.Click
        '========================== خروجی بی آر دی =============================
        On Error Resume Next

        ' Under On Error Resume Next nothing throws. Err is cleared first so the check below
        ' reflects only the ActiveDocument access; a later failure skips the script and is shown.
        Err.Clear()
        Dim document As Object = Catia.ActiveDocument

        If Err.Number <> 0 Then
            MessageBox.Show(LF("0xwbnFhFia0QWmXHyrf92Je5BRfJ9w+slIarKx4iCp8=", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim sheet = document.Sheets.ActiveSheet
        ' Err was 0 after the previous check, so a nonzero value here comes from the ActiveSheet
        ' access.
        If Err.Number <> 0 Then
            MessageBox.Show(LF("ksGhmWaPBSWtUV/lvDX2urqJgq8xBxNOqllok+n2vTiaBcbL96Hnrj7zpYQpTkxB", "MelveNor") & vbCrLf & _
                            LF("R71bup5u6t2rrNbXB9vNOs3FdyAXHR6GwhsaAd3Lwjdvjop1eISqdjdyZQfuVeX5", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim character = ""
        Dim code
        Dim pendingRun = ""
        Dim before = ""
        Dim beforeCode = ""
        Dim output = ""

        Dim dualJoining As Short = 0
        Dim previousJoins As Short = 0
        Dim nextJoins As Short = 0
        Dim lineLength As Short

        Dim fonts(0) As FontProperty
        Dim runFonts(0) As FontProperty

        Dim i As Short
        Dim lineStart As Short = 0

        Dim lines() As String = TextEditor.Lines()
        For Each line As String In lines
            lineLength = line.Length

            ' Walks each line from its last character to its first, so output is built in reverse
            ' logical order. lineStart is the offset of the line's first character in TextEditor's
            ' text.
            For index As Short = lineStart + lineLength - 1 To lineStart Step -1
                ' Each character is selected before DP() is called, so every font entry added to
                ' fonts or runFonts belongs to the character selected at that moment.
                TextEditor.SelectionStart = index
                TextEditor.SelectionLength = 1
                character = TextEditor.SelectedText
                code = CodeOf(character)

                If Not LetterCodes.Contains(code) Then

                    If code = "0020" Then

                        If pendingRun = "" Then
                            output = output & character

                            ReDim Preserve fonts(UBound(fonts) + 1)
                            fonts(UBound(fonts)) = DP()
                        Else

                            ' Mid is 1-based, so Mid(line, index - lineStart, 1) is the character
                            ' just before index in logical order. The check keeps that position
                            ' inside the line.
                            If index > lineStart Then
                                before = Mid(line, index - lineStart, 1)
                                beforeCode = CodeOf(before)

                                ' A space next to a joining letter ends the buffered run. A space
                                ' inside a run stays with it.
                                If LetterCodes.Contains(beforeCode) = True Then
                                    ' bis hroof düroost gharar nadarand aser bein eeno bez ba fasele bashand bayad be ham nadanand

                                    output = output & pendingRun & character
                                    pendingRun = ""

                                    'تاحدودی باید چاک زده شود تا این ایتم نخست که ضحیم بوده ازجایش حرکت کند
                                    Array.Reverse(runFonts, 1, UBound(runFonts))
                                    For idx As Integer = 1 To UBound(runFonts)
                                        ReDim Preserve fonts(UBound(fonts) + 1)
                                        fonts(UBound(fonts)) = runFonts(idx)
                                    Next
                                    ReDim runFonts(0)

                                    ReDim Preserve fonts(UBound(fonts) + 1)
                                    fonts(UBound(fonts)) = DP()
                                Else
                                    ' Runs of characters outside LetterCodes are buffered by
                                    ' prepending, which keeps them in logical left-to-right order
                                    ' inside the reversed output. Scanning "12" backwards gives "2",
                                    ' then "12".
                                    pendingRun = character & pendingRun

                                    ReDim Preserve runFonts(UBound(runFonts) + 1)
                                    runFonts(UBound(runFonts)) = DP()
                                End If
                            Else
                                pendingRun = character & pendingRun

                                ReDim Preserve runFonts(UBound(runFonts) + 1)
                                runFonts(UBound(runFonts)) = DP()
                            End If

                        End If

                    Else
                        pendingRun = character & pendingRun

                        ReDim Preserve runFonts(UBound(runFonts) + 1)
                        runFonts(UBound(runFonts)) = DP()
                    End If

                Else

                    If Not FixedFormCodes.Contains(code) Then
                        ' With DualJoining = 0 only Isolated (no joining previous) or Final (joining
                        ' previous) is used. With DualJoining = 1, previousJoins and nextJoins pick
                        ' Isolated (neither), Final (previous only), Initial (next only) or Medial
                        ' (both). LetterForms is read at code's index in LetterCodes, so both tables
                        ' must keep the same order.
                        Select Case index
                            Case lineStart
                                ' A one-character line matches this first Case and keeps its
                                ' unshaped character.
                                If lineLength > 1 Then
                                    previousJoins = 0
                                    nextJoins = JoinsNeighbour(line, index - lineStart + 1, "Next")

                                    ' Conditions for code to check is it Zi or Yku.
                                    dualJoining = LetterForms(Array.IndexOf(LetterCodes, code)).DualJoining
                                    '=============================================
                                    If dualJoining = 0 Then character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Isolated)

                                    If dualJoining = 1 Then
                                        If nextJoins = 1 Then
                                            character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Initial)
                                        Else
                                            character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Isolated)
                                        End If
                                    End If
                                End If

                            ' The last character has no next neighbour, so nextJoins is forced to 0.
                            Case lineStart + lineLength - 1
                                If lineLength > 1 Then
                                    previousJoins = JoinsNeighbour(line, index - lineStart + 1, "Perv")
                                    nextJoins = 0
                                    dualJoining = LetterForms(Array.IndexOf(LetterCodes, code)).DualJoining

                                    If previousJoins = 0 Then
                                        If dualJoining = 0 Then character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Isolated)

                                        If dualJoining = 1 Then
                                            If nextJoins = 1 Then
                                                character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Initial)
                                            Else
                                                character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Isolated)
                                            End If
                                        End If
                                    End If

                                    If previousJoins = 1 Then
                                        If dualJoining = 0 Then character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Final)
                                        If dualJoining = 1 Then
                                            If nextJoins = 1 Then
                                                character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Medial)
                                            Else
                                                character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Final)
                                            End If
                                        End If
                                    End If
                                End If

                            Case Else
                                previousJoins = JoinsNeighbour(line, index - lineStart + 1, "Perv")
                                nextJoins = JoinsNeighbour(line, index - lineStart + 1, "Next")
                                ' Conditions for code to check is it Zi or Yku.
                                dualJoining = LetterForms(Array.IndexOf(LetterCodes, code)).DualJoining
                                If previousJoins = 0 Then
                                    If dualJoining = 0 Then character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Isolated)

                                    If dualJoining = 1 Then
                                        If nextJoins = 1 Then
                                            character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Initial)
                                        Else
                                            character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Isolated)
                                        End If
                                    End If
                                End If

                                If previousJoins = 1 Then
                                    If dualJoining = 0 Then character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Final)

                                    If dualJoining = 1 Then
                                        If nextJoins = 1 Then
                                            character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Medial)
                                        Else
                                            character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Final)
                                        End If
                                    End If
                                End If
                        End Select

                    Else
                        If code = "064B" Or code = "064C" Or code = "064D" Or
                      code = "064E" Or code = "064F" Or code = "0650" Or
                      code = "E823" Or code = "E824" Or code = "E827" Or
                        code = "E820" Or code = "E821" Or code = "E826" Then

                            If index > lineStart Then

                                before = Mid(line, index - lineStart, 1)
                                beforeCode = CodeOf(before)

                                ' A mark directly after shadda (0651) becomes one combined glyph.
                                ' index is lowered so the next step skips the shadda already used.
                                If beforeCode = "0651" Then

                                    Select Case code
                                        Case "064B" 'فتحتین
                                            character = CharOf("E818")
                                            index = index - 1
                                        Case "064C" 'ضمتین
                                            character = CharOf("FC5E")
                                            index = index - 1
                                        Case "064D" 'کسرتین
                                            character = CharOf("FC5F")
                                            index = index - 1
                                        Case "064E" 'فتحه
                                            character = CharOf("FC60")
                                            index = index - 1
                                        Case "064F" 'ضمه
                                            character = CharOf("FC61")
                                            index = index - 1
                                        Case "0650" 'کسره
                                            character = CharOf("FC62")
                                            index = index - 1

                                        Case "E823" 'فتحتین بلند
                                            character = CharOf("E82A")
                                            index = index - 1
                                        Case "E824" 'ضمتین بلند 
                                            character = CharOf("E82B")
                                            index = index - 1
                                        Case "E827" 'کسرتین بلند 
                                            character = CharOf("E82D")
                                            index = index - 1
                                        Case "E820" 'فتحه بلند
                                            character = CharOf("E828")
                                            index = index - 1
                                        Case "E821" 'ضمه بلند
                                            character = CharOf("E829")
                                            index = index - 1
                                        Case "E826" 'کسره بلند
                                            character = CharOf("E82C")
                                            index = index - 1
                                    End Select

                                End If
                            End If

                        End If
                    End If

                    'Lam Aleft Checker
                    code = CodeOf(character)

                    ' Lam followed by one of these alef final forms becomes a single lam-alef glyph.
                    ' JoinsNeighbour at the lam's position picks the isolated or final ligature, and
                    ' index is lowered to skip the lam.
                    If code = "FE82" Or code = "FE84" Or code = "FE88" Or code = "FE8E" Then
                        If index > lineStart Then

                            before = Mid(line, index - lineStart, 1)
                            beforeCode = CodeOf(before)

                            If beforeCode = "0644" Or beforeCode = "FEDD" Then
                                Select Case code
                                    Case "FE82"
                                        If JoinsNeighbour(line, index - lineStart, "Perv") = 0 Then
                                            character = CharOf("FEF5")
                                        Else
                                            character = CharOf("FEF6")
                                        End If
                                        index = index - 1
                                    Case "FE84"
                                        If JoinsNeighbour(line, index - lineStart, "Perv") = 0 Then
                                            character = CharOf("FEF7")
                                        Else
                                            character = CharOf("FEF8")
                                        End If
                                        index = index - 1
                                    Case "FE88"
                                        If JoinsNeighbour(line, index - lineStart, "Perv") = 0 Then
                                            character = CharOf("FEF9")
                                        Else
                                            character = CharOf("FEFA")
                                        End If
                                        index = index - 1
                                    Case "FE8E"
                                        If JoinsNeighbour(line, index - lineStart, "Perv") = 0 Then
                                            character = CharOf("FEFB")
                                        Else
                                            character = CharOf("FEFC")
                                        End If
                                        index = index - 1

                                End Select
                            End If

                        End If
                    End If

                    code = CodeOf(character)
                    ' Final heh after two lams becomes FDF2 only when the farther lam has no
                    ' joining predecessor. index drops by 2 to skip both lams, and the index - 1 >
                    ' lineStart test keeps the second lookback inside the line.
                    If code = "FEEA" Then
                        If index > lineStart Then

                            before = Mid(line, index - lineStart, 1)
                            beforeCode = CodeOf(before)

                            If beforeCode = "0644" Or beforeCode = "FEDD" Then
                                If index - 1 > lineStart Then
                                    before = Mid(line, index - lineStart - 1, 1)
                                    beforeCode = CodeOf(before)

                                    If beforeCode = "0644" Or beforeCode = "FEDD" Then
                                        If JoinsNeighbour(line, index - lineStart - 1, "Perv") = 0 Then
                                            character = CharOf("FDF2")
                                            index = index - 2
                                        End If
                                    End If
                                End If
                            End If

                        End If
                    End If

                    ' Flushes any buffered run before the shaped character, because in reverse
                    ' order those buffered characters come later in the line.
                    If pendingRun = "" Then
                        output = output & character

                        ReDim Preserve fonts(UBound(fonts) + 1)
                        fonts(UBound(fonts)) = DP()
                    Else
                        output = output & pendingRun & character
                        pendingRun = ""

                        'تاحدودی باید چاک زده شود تا این ایتم نخست که ضحیم بوده ازجایش حرکت کند
                        Array.Reverse(runFonts, 1, UBound(runFonts))
                        For idx As Integer = 1 To UBound(runFonts)
                            ReDim Preserve fonts(UBound(fonts) + 1)
                            fonts(UBound(fonts)) = runFonts(idx)
                        Next
                        ReDim runFonts(0)

                        ReDim Preserve fonts(UBound(fonts) + 1)
                        fonts(UBound(fonts)) = DP()
                    End If

                End If

            Next

            ' Characters still buffered when the line's first character is reached are flushed
            ' before the line break.
            If pendingRun <> "" Then

                output = output & pendingRun
                pendingRun = ""


                Array.Reverse(runFonts, 1, UBound(runFonts))
                For idx As Integer = 1 To UBound(runFonts)
                    ReDim Preserve fonts(UBound(fonts) + 1)
                    fonts(UBound(fonts)) = runFonts(idx)
                Next
                ReDim runFonts(0)

            End If

            output = output & vbLf

            ' RichTextBox keeps each line break as one character, so the next line starts
            ' lineLength + 1 characters further on.
            lineStart = lineStart + lineLength + 1

            ' The line break gets its own font entry, copied from the one before it when one
            ' exists, so after index 0 fonts keeps one entry per output character.
            ReDim Preserve fonts(UBound(fonts) + 1)

            If UBound(fonts) > 1 Then
                fonts(UBound(fonts)) = fonts(UBound(fonts) - 1)
            End If
        Next

        ' Drops the vbLf added after the last line.
        output = Mid(output, 1, output.Length - 1)

        Dim values(2) As Object

        values(0) = output

        ' The last fonts entry belongs to that dropped vbLf and is not copied.
        Dim fontEntries(UBound(fonts) - 1) As Object
        For i = 0 To UBound(fonts) - 1
            fontEntries(i) = fonts(i)
        Next

        values(1) = fontEntries

        ' SelectionAlignment is read from the selection the loop left behind, which is the last
        ' character it selected.
        If TextEditor.SelectionAlignment = HorizontalAlignment.Left Then values(2) = "Left"
        If TextEditor.SelectionAlignment = HorizontalAlignment.Center Then values(2) = "Center"
        If TextEditor.SelectionAlignment = HorizontalAlignment.Right Then values(2) = "Right"

        ' values is wrapped in a one-element array so the script gets text, font entries and
        ' alignment as a single argument.
        Dim parameters(0) As Object
        parameters(0) = values

        ' A failed step leaves Err set, and the script is not run on its partial data. This is
        ' tested before LF, whose own caught failure would clear Err.
        If Err.Number <> 0 Then
            MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim systemService As Object = Catia.SystemService

        Dim scriptName As String = LF("hmp878SiYoLNNSTdARq4Vg==", "MelveNor")
        Dim functionName As String = LF("tE24MBsd9W7pcQ0mCLRz1A==", "MelveNor")

        systemService.ExecuteScript(ScriptLibrary, catScriptLibraryTypeDirectory, scriptName, functionName, parameters)
        ' Resume Next kept going past any failed step, so Err still holds the failure.
        If Err.Number <> 0 Then
            MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        MessageBox.Show(LF("utPjnEv8j3NyojZeZ+W2bg==", "MelveNor"), LF("utPjnEv8j3NyojZeZ+W2bg==", "MelveNor"), _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' Drops the local references to the document and sheet COM objects.
        document = Nothing
        sheet = Nothing

    End Sub

End Class
