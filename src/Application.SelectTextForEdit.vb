' Takes the single text object selected in the active drawing and loads its text into TextEditor
' for editing, keeping each character's font and the paragraph alignment. The first pass reads
' each line from its last character to its first. It turns letters listed in AnyFormCodes into
' base or expanded characters and keeps runs of other characters in their left-to-right order. The
' second pass walks the same text forward and builds fonts with one entry per character of the
' rebuilt text, adding copies where one source character became two or three. Both passes rely on
' the same code tables, so any difference between them shifts every later font against the text.
Partial Public Class Application
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Rebuilds the text of the single selected text object in reading order and shows it in
    ''' TextEditor with per-character fonts and the paragraph alignment. It makes two passes: the
    ''' first builds the text and the second builds a matching list of font entries.
    ''' </summary>
    Private Sub SelectTextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectTextButton.Click
        ' With errors resumed, a failed call does not throw. Err.Number is checked only after the
        ' document and sheet lookups, so later failures just continue with the next statement.
        On Error Resume Next
        Err.Clear()
        Dim document As Object
        document = Catia.ActiveDocument
        If Err.Number <> 0 Then
            MessageBox.Show(LF("0xwbnFhFia0QWmXHyrf92Je5BRfJ9w+slIarKx4iCp8=", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim sheet As Object
        sheet = document.Sheets.ActiveSheet
        If Err.Number <> 0 Then
            MessageBox.Show(LF("ksGhmWaPBSWtUV/lvDX2urqJgq8xBxNOqllok+n2vTiaBcbL96Hnrj7zpYQpTkxB", "MelveNor") & vbNewLine & LF("R71bup5u6t2rrNbXB9vNOs3FdyAXHR6GwhsaAd3Lwjdvjop1eISqdjdyZQfuVeX5", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim selection As Object
        selection = Catia.ActiveDocument.Selection

        ' Only a selection of exactly one item gets past these checks. Zero or several items show
        ' a message and return.
        If selection.Count = 0 Then
            MessageBox.Show(LF("H4XaqxwYi+q0V0YJcZ3talgmRrGzernfXn3pPaowxkjfu/yHafB4a2T15ZnGhGgXCZrzB0Tk3nvLV9OW/ZFekw==", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf selection.Count > 1 Then
            MessageBox.Show(LF("WzUu0xwefcPIrhxMZF2ccBSN02wdKOVBz2g6fD3/L3g=", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The selected item's type name must equal the string that LF returns for these arguments.
        ' Otherwise a message is shown and nothing is loaded.
        If TypeName(selection.Item2(1).Value) <> LF("fChJWE1UWY1na/Y9TWqd/Q==", "MelveNor") Then
            MessageBox.Show(LF("wyryf1CNJbzBAbPfWA7Ruay/zgYia9tiXghiInFEHCI=", "MelveNor") & vbNewLine & LF("H4XaqxwYi+q0V0YJcZ3takrn5QmQChJQ2xlhX0xKy55mfDZtKj32SE26CXHGIlFvjyQ6zcs9PXW0Rz9oOu1aQQ==", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim drawingText As Object
        drawingText = selection.Item2(1).Value
        Dim source As String
        source = drawingText.text
        Dim output As String = ""
        Dim character As String = ""
        Dim code As String = ""
        Dim pendingRun As String = ""
        Dim line As String = ""
        Dim neighbour As String = ""
        Dim neighbourCode As String = ""
        ' lineFonts, fonts and runFonts are used from index 1; slot 0 stays empty, so every Reverse
        ' starts at 1 and covers UBound elements.
        Dim lineFonts() As FontProperty
        ' lineFonts collects one line's entries in forward reading order. At the line's end they
        ' are reversed and moved into fonts.
        ReDim lineFonts(0)
        Dim fonts() As FontProperty
        ReDim fonts(0)
        ' runFonts holds the entries of the run being gathered in pendingRun, in forward reading
        ' order, until the run is flushed.
        Dim runFonts(0) As FontProperty
        Dim position As Integer
        Dim length As Short
        Dim neighbourIsLetter As Boolean
        Dim lines() As String = Split(source, vbLf)
        Dim j As Integer
        For Each line In lines
            ' length counts only this line's characters. An empty line skips the inner loop and
            ' just adds its vbLf.
            length = line.Length
            For position = 1 To length
                ' Reads the line from its last character to its first; with length = 5, position 1
                ' reads character 5 and position 5 reads character 1.
                character = Mid(line, length - position + 1, 1)
                code = CodeOf(character)
                If Not AnyFormCodes.Contains(code) Then
                    If code = "0020" Then
                        ' A space with no pending run is written straight to output, at its
                        ' reversed position.
                        If pendingRun = "" Then
                            output &= character
                        Else
                            neighbourIsLetter = False
                            ' When position equals length the space is the line's first character,
                            ' so nothing lies before it to test.
                            If length - position = 0 Then
                                neighbourIsLetter = False
                            Else
                                ' The character before the space in the original line is the one
                                ' read next, since the line is read backwards.
                                neighbour = Mid(line, length - position, 1)
                                neighbourCode = CodeOf(neighbour)
                                For j = 0 To AnyFormCodes.Length - 1
                                    If neighbourCode = AnyFormCodes(j) Then
                                        neighbourIsLetter = True
                                        Exit For
                                    End If
                                Next
                            End If
                            ' If the next character read is a letter in AnyFormCodes, the run ends
                            ' here. The run is written first and this space after it.
                            If neighbourIsLetter = True Then
                                output &= pendingRun & character
                                pendingRun = ""
                            Else
                                ' Characters outside AnyFormCodes are prepended to pendingRun, so
                                ' once a run is flushed it keeps its original left-to-right order
                                ' inside the reversed line.
                                pendingRun = character & pendingRun
                            End If
                        End If
                    Else
                        ' Characters that are neither letters in AnyFormCodes nor spaces join the
                        ' run. For example, the line "12" is read as "2" then "1", and prepending
                        ' gives "12".
                        pendingRun = character & pendingRun
                    End If
                Else
                    ' A letter ends any pending run, so the run is written before the letter's own
                    ' output.
                    If pendingRun <> "" Then
                        output &= pendingRun
                        pendingRun = ""
                    End If
                    If Not FixedFormCodes.Contains(code) And Not LigatureCodes.Contains(code) Then
                        ' BaseLetterCodes is looked up at the index of code in AnyFormCodes, so the
                        ' two arrays must stay parallel in length and order.
                        character = CharOf(BaseLetterCodes(Array.IndexOf(AnyFormCodes, code)))
                        output &= character
                    Else
                        If LigatureCodes.Contains(code) Then
                            ' This code expands to the three-character string below. The second
                            ' pass adds two extra copies of its font entry to match.
                            If code = "FDF2" Then
                                output &= "لله"
                            Else
                                ' Each ligature code writes two characters, "ل" and then an alef
                                ' form, and each pair of codes gives the same alef. The second
                                ' pass adds one extra font entry for the extra character.
                                Select Case code
                                    Case "FEF5"
                                        character = "آ"
                                    Case "FEF6"
                                        character = "آ"
                                    Case "FEF7"
                                        character = "أ"
                                    Case "FEF8"
                                        character = "أ"
                                    Case "FEF9"
                                        character = "إ"
                                    Case "FEFA"
                                        character = "إ"
                                    Case "FEFB"
                                        character = "ا"
                                    Case "FEFC"
                                        character = "ا"
                                End Select
                                output &= "ل" & character
                            End If
                        Else
                            If FixedFormCodes.Contains(code) Then
                                Select Case code
                                    Case "E818"
                                        character = CharOf("064B")
                                    Case "FC5E"
                                        character = CharOf("064C")
                                    Case "FC5F"
                                        character = CharOf("064D")
                                    Case "FC60"
                                        character = CharOf("064E")
                                    Case "FC61"
                                        character = CharOf("064F")
                                    Case "FC62"
                                        character = CharOf("0650")
                                    Case "E82A"
                                        character = CharOf("E823")
                                    Case "E82B"
                                        character = CharOf("E824")
                                    Case "E82D"
                                        character = CharOf("E827")
                                    Case "E828"
                                        character = CharOf("E820")
                                    Case "E829"
                                        character = CharOf("E821")
                                    Case "E82C"
                                        character = CharOf("E826")
                                End Select
                                output &= CharOf("0651") & character
                            End If
                        End If
                    End If
                End If
            Next
            ' A run still pending when the line ends is flushed before the line's vbLf.
            If pendingRun <> "" Then
                output &= pendingRun
                pendingRun = ""
            End If
            output &= vbLf
        Next
        ' Removes the vbLf added after the last line, so output has as many lines as the source.
        output = Mid(output, 1, output.Length - 1)
        TextEditor.Text = output
        ' Second pass: lineFonts must end up with one entry per character of TextEditor.Text, in the
        ' same order, because fonts(position) styles character position - 1.
        source = drawingText.Text
        ' This pass reads the whole text, vbLf included, so position is the character index handed
        ' to KS for each entry.
        length = source.Length
        For position = 1 To length
            character = Mid(source, position, 1)
            If character <> vbLf Then
                code = CodeOf(character)
                If Not AnyFormCodes.Contains(code) Then
                    If code = "0020" Then
                        If pendingRun = "" Then
                            output &= character
                            ' A space with no pending run gets a single entry in reading order.
                            ReDim Preserve lineFonts(UBound(lineFonts) + 1)
                            lineFonts(UBound(lineFonts)) = KS(drawingText, position)
                        Else
                            If position > 1 Then
                                neighbourIsLetter = False
                                neighbour = Mid(source, position - 1, 1)
                                neighbourCode = CodeOf(neighbour)
                                For j = 0 To AnyFormCodes.Length - 1
                                    If neighbourCode = AnyFormCodes(j) Then
                                        neighbourIsLetter = True
                                        Exit For
                                    End If
                                Next
                                ' A letter before the space ends the run. The run's entries go in
                                ' reversed, then the space's entry, mirroring the first pass,
                                ' which writes the run and then the space.
                                If neighbourIsLetter = True Then
                                    output &= pendingRun & character
                                    pendingRun = ""
                                    ' Reversing here and reversing the whole line at its end puts
                                    ' the run back in forward order. For example, runFonts [_, f1,
                                    ' f2] becomes [_, f2, f1], and the line reversal restores f1
                                    ' then f2.
                                    Array.Reverse(runFonts, 1, UBound(runFonts))
                                    For idx As Integer = 1 To UBound(runFonts)
                                        ReDim Preserve lineFonts(UBound(lineFonts) + 1)
                                        lineFonts(UBound(lineFonts)) = runFonts(idx)
                                    Next
                                    ReDim runFonts(0)
                                    ReDim Preserve lineFonts(UBound(lineFonts) + 1)
                                    lineFonts(UBound(lineFonts)) = KS(drawingText, position)
                                Else
                                    pendingRun = character & pendingRun
                                    ReDim Preserve runFonts(UBound(runFonts) + 1)
                                    ' A space with more of the run after it keeps its place, as in
                                    ' the first pass. A space that ends the run was written before
                                    ' the run there, so runFonts is shifted up by one and its entry
                                    ' goes in at runFonts(1), the front of the run.
                                    neighbourCode = CodeOf(Mid(source, position + 1).TrimStart(" "c) & vbLf)
                                    ' The run counts as ending at this space when the next
                                    ' non-space character is the line break (000A) or a letter in
                                    ' AnyFormCodes.
                                    If neighbourCode = "000A" Or AnyFormCodes.Contains(neighbourCode) Then
                                        ' Example: runFonts [_, a, b] grows to [_, a, b, empty].
                                        ' The shift turns it into [_, x, a, b], where x is the
                                        ' empty slot 0, and the space's entry then takes slot 1.
                                        For idx As Integer = UBound(runFonts) To 1 Step -1
                                            runFonts(idx) = runFonts(idx - 1)
                                        Next
                                        runFonts(1) = KS(drawingText, position)
                                    Else
                                        runFonts(UBound(runFonts)) = KS(drawingText, position)
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' Other characters outside AnyFormCodes are added to the run in reading
                        ' order, one entry each.
                        pendingRun = character & pendingRun
                        ReDim Preserve runFonts(UBound(runFonts) + 1)
                        runFonts(UBound(runFonts)) = KS(drawingText, position)
                    End If
                Else
                    ' A letter flushes the pending run the same way as the space case, so run
                    ' entries come before the letter's entry.
                    If pendingRun <> "" Then
                        output &= pendingRun
                        pendingRun = ""
                        Array.Reverse(runFonts, 1, UBound(runFonts))
                        For idx As Integer = 1 To UBound(runFonts)
                            ReDim Preserve lineFonts(UBound(lineFonts) + 1)
                            lineFonts(UBound(lineFonts)) = runFonts(idx)
                        Next
                        ReDim runFonts(0)
                    End If
                    ReDim Preserve lineFonts(UBound(lineFonts) + 1)
                    ' Every letter gets one entry. The checks below add the copies needed for
                    ' letters that the first pass expanded.
                    lineFonts(UBound(lineFonts)) = KS(drawingText, position)
                    If FixedFormCodes.Contains(code) Then
                        ' These are the twelve fixed-form codes that the first pass writes as two
                        ' characters. The letter's entry is copied once so the extra character
                        ' gets the same font.
                        If code = "E818" Or code = "FC5E" Or code = "FC5F" Or code = "FC60" Or code = "FC61" Or code = "FC62" Or code = "E82A" Or code = "E82B" Or code = "E82D" Or code = "E828" Or code = "E829" Or code = "E82C" Then
                            ReDim Preserve lineFonts(UBound(lineFonts) + 1)
                            lineFonts(UBound(lineFonts)) = lineFonts(UBound(lineFonts) - 1)
                        End If
                    End If
                    If LigatureCodes.Contains(code) Then
                        If code = "FDF2" Then
                            ' Two copies give three equal entries, one for each character of the
                            ' expanded string.
                            ReDim Preserve lineFonts(UBound(lineFonts) + 1)
                            lineFonts(UBound(lineFonts)) = lineFonts(UBound(lineFonts) - 1)
                            ReDim Preserve lineFonts(UBound(lineFonts) + 1)
                            lineFonts(UBound(lineFonts)) = lineFonts(UBound(lineFonts) - 1)
                        End If
                        ' Each ligature code became two characters in the first pass, so its entry
                        ' is copied once.
                        If code = "FEF5" Or code = "FEF6" Or code = "FEF7" Or code = "FEF8" Or code = "FEF9" Or code = "FEFA" Or code = "FEFB" Or code = "FEFC" Then
                            ReDim Preserve lineFonts(UBound(lineFonts) + 1)
                            lineFonts(UBound(lineFonts)) = lineFonts(UBound(lineFonts) - 1)
                        End If
                    End If
                End If
            Else
                ' At a line break the run is flushed and the whole line's entries are reversed.
                ' This matches the first pass reading the line from its end.
                If pendingRun <> "" Then
                    output &= pendingRun
                    pendingRun = ""
                    Array.Reverse(runFonts, 1, UBound(runFonts))
                    For idx As Integer = 1 To UBound(runFonts)
                        ReDim Preserve lineFonts(UBound(lineFonts) + 1)
                        lineFonts(UBound(lineFonts)) = runFonts(idx)
                    Next
                    ReDim runFonts(0)
                End If
                ' Reversing the whole line's entries matches the right-to-left reading of the first
                ' pass. Runs were reversed before being added to lineFonts, so they come back in
                ' their original order.
                Array.Reverse(lineFonts, 1, UBound(lineFonts))
                For idx As Integer = 1 To UBound(lineFonts)
                    ReDim Preserve fonts(UBound(fonts) + 1)
                    fonts(UBound(fonts)) = lineFonts(idx)
                Next
                ReDim lineFonts(0)
                ' Leaves an empty slot for the vbLf, so later indices still line up with TextEditor
                ' characters.
                ReDim Preserve fonts(UBound(fonts) + 1)
            End If
        Next
        ' The last line has no trailing vbLf, so its run and entries are flushed here. If the text
        ' ends with vbLf, lineFonts is empty and nothing is added.
        If pendingRun <> "" Then
            output &= pendingRun
            pendingRun = ""
            Array.Reverse(runFonts, 1, UBound(runFonts))
            For idx As Integer = 1 To UBound(runFonts)
                ReDim Preserve lineFonts(UBound(lineFonts) + 1)
                lineFonts(UBound(lineFonts)) = runFonts(idx)
            Next
            ReDim runFonts(0)
        End If
        Array.Reverse(lineFonts, 1, UBound(lineFonts))
        For idx As Integer = 1 To UBound(lineFonts)
            ReDim Preserve fonts(UBound(fonts) + 1)
            fonts(UBound(fonts)) = lineFonts(idx)
        Next
        ' The base font is reset at the current selection size before each character gets its own
        ' font below.
        TextEditor.Font = New System.Drawing.Font("Microsoft Sans Serif", TextEditor.SelectionFont.Size)
        ' fonts(position) styles the character at index position - 1, because slot 0 of fonts is
        ' unused.
        For position = 1 To UBound(fonts)
            TextEditor.SelectionStart = position - 1
            TextEditor.SelectionLength = 1
            ' The newline's empty slot in fonts is never read.
            If TextEditor.SelectedText <> vbLf Then

                ' style starts as no flags. Each flag is applied at most once, so Xor here only
                ' ever sets a bit.
                Dim style As FontStyle = Nothing
                If fonts(position).XC = "1" Then
                    style = style Xor FontStyle.Bold
                End If
                If fonts(position).FV = "1" Then
                    style = style Xor FontStyle.Italic
                End If
                If fonts(position).UP = "1" Then
                    style = style Xor FontStyle.Underline
                End If

                Dim characterFont As System.Drawing.Font
                ' The family comes from BM and the size from RF, and style supplies bold, italic
                ' and underline.
                characterFont = New System.Drawing.Font(fonts(position).BM, fonts(position).RF, style)
                TextEditor.SelectionFont = characterFont
            End If
        Next
        Dim alignment As Object
        ' The value read for the first character sets the alignment of the whole text. Values
        ' other than 0, 1 or 2 leave the current alignment unchanged.
        alignment = drawingText.GetParameterOnSubString(13, 1, 1)
        TextEditor.SelectAll()
        If alignment = 0 Then
            TextEditor.SelectionAlignment = HorizontalAlignment.Left
        ElseIf alignment = 1 Then
            TextEditor.SelectionAlignment = HorizontalAlignment.Center
        ElseIf alignment = 2 Then
            TextEditor.SelectionAlignment = HorizontalAlignment.Right
        End If
        ' Moves the caret to the end with nothing selected, so the last per-character selection is
        ' not left highlighted.
        TextEditor.SelectionStart = TextEditor.Text.Length
        TextEditor.SelectionLength = 0
        ' Clears the references to the document, sheet, selection and text object that this method
        ' obtained.
        document = Nothing
        sheet = Nothing
        selection = Nothing
        drawingText = Nothing
    End Sub
End Class
