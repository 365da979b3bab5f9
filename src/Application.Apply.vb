#Region "Imports"

Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Security.Cryptography

#End Region

Partial Public Class Application
    Inherits UserControl

    Private Sub ApplyButton_Click(sender As Object, e As EventArgs) Handles ApplyButton.Click
        ' Every runtime error is swallowed from here on. The document and sheet lookups test Err
        ' and stop; any other failure skips the script and is shown in place of the success message.
        On Error Resume Next
        Err.Clear()
        Dim document = Catia.ActiveDocument
        If Err.Number <> 0 Then
            MessageBox.Show(LF("0xwbnFhFia0QWmXHyrf92Je5BRfJ9w+slIarKx4iCp8=", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim sheet = document.Sheets.ActiveSheet
        If Err.Number <> 0 Then
            MessageBox.Show(LF("ksGhmWaPBSWtUV/lvDX2urqJgq8xBxNOqllok+n2vTiaBcbL96Hnrj7zpYQpTkxB", "MelveNor") & vbCrLf & LF("R71bup5u6t2rrNbXB9vNOs3FdyAXHR6GwhsaAd3Lwjdvjop1eISqdjdyZQfuVeX5", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim selection = Catia.ActiveDocument.Selection
        ' The result is written to exactly one selected element, and its type name must match the
        ' expected one.
        If selection.Count = 0 Then
            MessageBox.Show(LF("H4XaqxwYi+q0V0YJcZ3talgmRrGzernfXn3pPaowxkjfu/yHafB4a2T15ZnGhGgXCZrzB0Tk3nvLV9OW/ZFekw==", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf selection.Count > 1 Then
            MessageBox.Show(LF("WzUu0xwefcPIrhxMZF2ccBSN02wdKOVBz2g6fD3/L3g=", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf TypeName(selection.Item2(1).Value) <> LF("fChJWE1UWY1na/Y9TWqd/Q==", "MelveNor") Then
            MessageBox.Show(LF("wyryf1CNJbzBAbPfWA7Ruay/zgYia9tiXghiInFEHCI=", "MelveNor") & vbCrLf & LF("H4XaqxwYi+q0V0YJcZ3takrn5QmQChJQ2xlhX0xKy55mfDZtKj32SE26CXHGIlFvjyQ6zcs9PXW0Rz9oOu1aQQ==", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim output As String = ""
        Dim character As String = ""
        Dim pendingRun As String = ""
        Dim before As String = ""
        Dim beforeCode As String = ""
        Dim code As Object
        Dim dualJoining As Short = 0
        Dim previousJoins As Short = 0
        Dim nextJoins As Short = 0
        Dim fonts(0) As FontProperty
        Dim runFonts(0) As FontProperty
        Dim lineStart As Short = 0
        ' Each line is read from its last character to its first and appended in that order, so
        ' output holds the line reversed. Characters outside LetterCodes are gathered into
        ' pendingRun and flushed as one block, so a run such as digits keeps its original
        ' left-to-right order.
        For Each line As String In TextEditor.Lines
            Dim lineLength As Short = line.Length
            ' index is a position in the whole box text, and lineStart is where this line starts.
            ' For lines "ab" and "cde", the first line covers 1 down to 0 and the second covers 5
            ' down to 3. Because index is Short, the text must stay under 32768 characters.
            For index As Short = lineStart + lineLength - 1 To lineStart Step -1
                ' Each character is selected so the font properties stored with it can be read.
                ' This leaves the box's selection on one character, and the alignment read later
                ' depends on where that is.
                TextEditor.SelectionStart = index
                TextEditor.SelectionLength = 1
                character = TextEditor.SelectedText
                code = CodeOf(character)
                If Not LetterCodes.Contains(code) Then
                    If code = "0020" Then
                        ' A space with nothing pending is emitted directly. While a run is pending,
                        ' a space joins the run unless the character before it is in LetterCodes, so
                        ' a space between two outside characters keeps the run together.
                        If pendingRun = "" Then
                            output = output & character
                            ReDim Preserve fonts(UBound(fonts) + 1)
                            fonts(UBound(fonts)) = DP()
                        Else
                            If index > lineStart Then
                                ' Mid is 1-based, so position index - lineStart gives the character
                                ' just before index in the line. When index - lineStart is 3, this
                                ' returns the character at 0-based index 2.
                                before = Mid(line, index - lineStart, 1)
                                beforeCode = CodeOf(before)
                                If LetterCodes.Contains(beforeCode) Then
                                    output = output & pendingRun & character
                                    pendingRun = ""
                                    ' Slot 0 of runFonts and fonts is a placeholder, so
                                    ' reversing and copying start at 1.
                                    Array.Reverse(runFonts, 1, UBound(runFonts))
                                    For idx As Integer = 1 To UBound(runFonts)
                                        ReDim Preserve fonts(UBound(fonts) + 1)
                                        fonts(UBound(fonts)) = runFonts(idx)
                                    Next
                                    ReDim runFonts(0)
                                    ReDim Preserve fonts(UBound(fonts) + 1)
                                    fonts(UBound(fonts)) = DP()
                                Else
                                    ' The character is prepended because the scan moves backwards,
                                    ' which keeps the run in reading order. Its font is added to
                                    ' runFonts in scan order and reversed on flush.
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
                        ' The first character of a line has no predecessor, so previousJoins is
                        ' forced to 0. The last has no successor, so nextJoins is forced to 0. A
                        ' one-character line matches the first case and is left unshaped, because
                        ' the length check fails.
                        Select Case index
                            Case lineStart
                                If lineLength > 1 Then
                                    previousJoins = 0
                                    ' The position passed to JoinsNeighbour is 1-based within the
                                    ' line.
                                    nextJoins = JoinsNeighbour(line, index - lineStart + 1, "Next")
                                    dualJoining = LetterForms(Array.IndexOf(LetterCodes, code)).DualJoining
                                    If dualJoining = 0 Then character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Isolated)
                                    If dualJoining = 1 Then
                                        If nextJoins = 1 Then
                                            character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Initial)
                                        Else
                                            character = CharOf(LetterForms(Array.IndexOf(LetterCodes, code)).Isolated)
                                        End If
                                    End If
                                End If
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
                                dualJoining = LetterForms(Array.IndexOf(LetterCodes, code)).DualJoining
                                ' Field choice: Isolated when neither side counts, Initial when only
                                ' the next side counts and DualJoining is 1, Final when the previous
                                ' side counts, and Medial when both count and DualJoining is 1. With
                                ' DualJoining 0 the next side is ignored.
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
                        ' Only these marks can merge with a preceding shadda. Other FixedFormCodes
                        ' members are passed through unchanged.
                        If code = "064B" Or code = "064C" Or code = "064D" Or code = "064E" Or code = "064F" Or code = "0650" Or code = "E823" Or code = "E824" Or code = "E827" Or code = "E820" Or code = "E821" Or code = "E826" Then
                            If index > lineStart Then
                                before = Mid(line, index - lineStart, 1)
                                beforeCode = CodeOf(before)
                                If beforeCode = "0651" Then
                                    Select Case code
                                        Case "064B"
                                            character = CharOf("E818")
                                            ' Lowering the loop variable makes the next pass skip
                                            ' the shadda (U+0651) just merged into this mark, so
                                            ' it is not output a second time.
                                            index = index - 1
                                        Case "064C"
                                            character = CharOf("FC5E")
                                            index = index - 1
                                        Case "064D"
                                            character = CharOf("FC5F")
                                            index = index - 1
                                        Case "064E"
                                            character = CharOf("FC60")
                                            index = index - 1
                                        Case "064F"
                                            character = CharOf("FC61")
                                            index = index - 1
                                        Case "0650"
                                            character = CharOf("FC62")
                                            index = index - 1
                                        Case "E823"
                                            character = CharOf("E82A")
                                            index = index - 1
                                        Case "E824"
                                            character = CharOf("E82B")
                                            index = index - 1
                                        Case "E827"
                                            character = CharOf("E82D")
                                            index = index - 1
                                        Case "E820"
                                            character = CharOf("E828")
                                            index = index - 1
                                        Case "E821"
                                            character = CharOf("E829")
                                            index = index - 1
                                        Case "E826"
                                            character = CharOf("E82C")
                                            index = index - 1
                                    End Select
                                End If
                            End If
                        End If
                    End If
                    ' The code is taken again from the shaped string, so the ligature checks below
                    ' see the contextual form, not the typed character.
                    code = CodeOf(character)
                    ' A final alef form preceded by lam becomes one lam-alef ligature. The
                    ' isolated or final form is picked by the lam's own left neighbour, and index is
                    ' lowered so the lam is skipped.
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
                    ' A final heh preceded by two lams becomes the single ligature U+FDF2. Both
                    ' lams are consumed, so index is lowered by 2.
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
                    If pendingRun = "" Then
                        output = output & character
                        ReDim Preserve fonts(UBound(fonts) + 1)
                        fonts(UBound(fonts)) = DP()
                    Else
                        output = output & pendingRun & character
                        pendingRun = ""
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
            ' This flushes a run still pending at the start of the line, where no LetterCodes
            ' character closed it.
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
            ' The +1 steps over the single line feed that separates lines in TextEditor.Text,
            ' keeping lineStart in step with SelectionStart.
            lineStart = lineStart + lineLength + 1
            ReDim Preserve fonts(UBound(fonts) + 1)
            ' The line feed slot takes the font of the character before it. When the line added
            ' nothing, the slot stays empty.
            If UBound(fonts) > 1 Then fonts(UBound(fonts)) = fonts(UBound(fonts) - 1)
        Next
        ' This removes the line feed added after the last line.
        output = Mid(output, 1, output.Length - 1)
        Dim values(2) As Object
        values(0) = output
        ' fontEntries keeps slot 0 and drops the last slot, which was added for the line feed
        ' removed above.
        Dim fontEntries(UBound(fonts) - 1) As Object
        For idx As Short = 0 To UBound(fonts) - 1
            fontEntries(idx) = fonts(idx)
        Next
        values(1) = fontEntries
        ' Only the alignment at the current selection is read, and the whole text is sent with
        ' that one value.
        If TextEditor.SelectionAlignment = HorizontalAlignment.Left Then
            values(2) = "Left"
        End If
        If TextEditor.SelectionAlignment = HorizontalAlignment.Center Then
            values(2) = "Center"
        End If
        If TextEditor.SelectionAlignment = HorizontalAlignment.Right Then
            values(2) = "Right"
        End If
        ' ExecuteScript receives a single argument holding the array of text, fonts and alignment.
        Dim parameters(0) As Object
        parameters(0) = values
        ' A failed step leaves Err set, and the script is not run on its partial data. This is
        ' tested before LF, whose own caught failure would clear Err.
        If Err.Number <> 0 Then
            MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim systemService = Catia.SystemService
        Dim scriptName As String = LF("hmp878SiYoLNNSTdARq4Vg==", "MelveNor")
        Dim functionName As String = LF("g6yzJ3xagZZrCGXJ3FKfmw==", "MelveNor")
        systemService.ExecuteScript(ScriptLibrary, catScriptLibraryTypeDirectory, scriptName, functionName, parameters)
        ' Resume Next kept going past any failed step, so Err still holds the failure.
        If Err.Number <> 0 Then
            MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        MessageBox.Show(LF("utPjnEv8j3NyojZeZ+W2bg==", "MelveNor"), LF("utPjnEv8j3NyojZeZ+W2bg==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' These lines release the references to the application objects.
        document = Nothing
        sheet = Nothing
        selection = Nothing
    End Sub

End Class
