' Links a rich-text editor to its toolbar and file lists. Selection and key events copy the
' selection's alignment, style, font name and size into the buttons and boxes. The style buttons
' then change one style bit on each character, keeping the rest of each character's font. Open and
' save both write CurrentFile, and their click handlers register that path in two parallel lists
' that delete also relies on. Symbols are built as RTF in the TextEditor3 scratch editor before
' reaching the main editor. DP and KS pack font details into FontProperty records, one from the
' editor's selection and one from a late-bound text object.
Imports System.IO

Partial Public Class Application
    Inherits UserControl

    ''' <summary>
    ''' Reads the formatting back from the new selection or caret, so it also runs after every style
    ''' or alignment change that moves the selection. The align methods are called directly rather
    ''' than just setting their buttons, so the selection's own alignment is written back unchanged
    ''' and only one alignment button stays checked.
    ''' </summary>
    Private Sub TextEditor_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextEditor.SelectionChanged
        Try
            Select Case TextEditor.SelectionAlignment
                Case HorizontalAlignment.Left
                    AlignLeft(sender, e)
                Case HorizontalAlignment.Right
                    AlignRight(sender, e)
                Case HorizontalAlignment.Center
                    AlignCenter(sender, e)
            End Select

            ' SelectionFont is Nothing when the selection holds more than one font, so the font
            ' boxes are blanked instead of showing one font.
            If Not TextEditor.SelectionFont Is Nothing Then
                BoldButton.Checked = TextEditor.SelectionFont.Bold

                ItalicButton.Checked = TextEditor.SelectionFont.Italic

                UnderlineButton.Checked = TextEditor.SelectionFont.Underline

                Dim fontName As String = TextEditor.SelectionFont.Name
                ' The font list may hold names with a " (TrueType)" or " (OpenType)" suffix. If
                ' the box already shows the suffixed form of this font it is left alone; otherwise
                ' the plain name is set first and replaced by a suffixed item when one exists. For
                ' example, Name "Arial" with an item "Arial (TrueType)" ends as "Arial
                ' (TrueType)".
                If FontNameBox.Text = fontName & " (TrueType)" Or FontNameBox.Text = fontName & " (OpenType)" Then
                Else
                    FontNameBox.Text = fontName
                    If FontNameBox.Items.Contains(fontName & " (TrueType)") Then
                        FontNameBox.Text = fontName & " (TrueType)"
                    ElseIf FontNameBox.Items.Contains(fontName & " (OpenType)") Then
                        FontNameBox.Text = fontName & " (OpenType)"
                    End If
                End If
                ' Second lookup of the suffixed item, made when the box text is still empty after
                ' the assignments above.
                If FontNameBox.Text = "" Then
                    If FontNameBox.Items.Contains(fontName & " (TrueType)") Then
                        FontNameBox.Text = fontName & " (TrueType)"
                    ElseIf FontNameBox.Items.Contains(fontName & " (OpenType)") Then
                        FontNameBox.Text = fontName & " (OpenType)"
                    End If
                End If

                ' SelectedItem is set as well as Text, so the list's selected entry matches the
                ' shown text whenever a suffixed item exists.
                If FontNameBox.Items.Contains(fontName & " (TrueType)") Then
                    FontNameBox.SelectedItem = fontName & " (TrueType)"
                ElseIf FontNameBox.Items.Contains(fontName & " (OpenType)") Then
                    FontNameBox.SelectedItem = fontName & " (OpenType)"
                End If

                ' The Single size is converted to text implicitly, so 9.75 shows as "9.75" and 12
                ' as "12".
                FontSizeBox.Text = TextEditor.SelectionFont.Size
            Else
                FontNameBox.Text = ""
                FontSizeBox.Text = ""
            End If

            ' ShowInputLanguage runs on every selection and key event, after the controls are
            ' updated.
            ShowInputLanguage()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The language label is refreshed on key press, down and up, so it follows a layout switch
    ''' made while typing.
    ''' </summary>
    Private Sub TextEditor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextEditor.KeyPress
        ShowInputLanguage()
    End Sub

    Private Sub TextEditor_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextEditor.KeyDown
        ShowInputLanguage()

        ' The click handlers act on the button's current Checked state. Checked is then reread
        ' from the resulting font, so the button matches the text. A selection of several fonts
        ' has no SelectionFont, and the button keeps the state the click gave it.
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.B
                    BoldButton.PerformClick()
                    If TextEditor.SelectionFont IsNot Nothing Then BoldButton.Checked = TextEditor.SelectionFont.Bold
                    e.SuppressKeyPress = True

                Case Keys.I
                    ItalicButton.PerformClick()

                    If TextEditor.SelectionFont IsNot Nothing Then ItalicButton.Checked = TextEditor.SelectionFont.Italic
                    e.SuppressKeyPress = True

                Case Keys.U
                    UnderlineButton.PerformClick()

                    If TextEditor.SelectionFont IsNot Nothing Then UnderlineButton.Checked = TextEditor.SelectionFont.Underline
                    e.SuppressKeyPress = True

                ' The alignment shortcuts are not suppressed, so the key still goes on to the
                ' editor and to KeyPress after the buttons are set.
                Case Keys.L
                    AlignLeft(sender, e)

                Case Keys.E
                    AlignCenter(sender, e)

                Case Keys.R
                    AlignRight(sender, e)

            End Select

        End If
    End Sub

    Private Sub TextEditor_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextEditor.KeyUp
        ShowInputLanguage()
    End Sub

    ''' <summary>
    ''' Shows the current keyboard input language in the status label.
    ''' </summary>
    Private Sub ShowInputLanguage()
        ' LayoutName is the keyboard layout's display name, not a culture code.
        LanguageLabel.Text = InputLanguage.CurrentInputLanguage.LayoutName
    End Sub

    ''' <summary>
    ''' AlignLeft, AlignRight and AlignCenter align the selection left, right and centre, and check
    ''' only their own button.
    ''' </summary>
    Private Sub AlignLeft(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlignLeftButton.Click
        ' Setting SelectionAlignment fires no SelectionChanged, so these methods can be called
        ' from that handler without recursion through the alignment path.
        TextEditor.SelectionAlignment = HorizontalAlignment.Left
        AlignLeftButton.Checked = True
        AlignRightButton.Checked = False
        AlignCenterButton.Checked = False
    End Sub

    Private Sub AlignRight(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlignRightButton.Click
        TextEditor.SelectionAlignment = HorizontalAlignment.Right
        AlignLeftButton.Checked = False
        AlignRightButton.Checked = True
        AlignCenterButton.Checked = False
    End Sub

    Private Sub AlignCenter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlignCenterButton.Click
        TextEditor.SelectionAlignment = HorizontalAlignment.Center
        AlignLeftButton.Checked = False
        AlignRightButton.Checked = False
        AlignCenterButton.Checked = True
    End Sub

    ''' <summary>
    ''' Checked is read once, before any loop, to choose between adding and removing the italic bit.
    ''' The loop moves the selection and fires SelectionChanged for each character, which rewrites
    ''' the button from that character, but the branch already chosen stays in force.
    ''' </summary>
    Private Sub ItalicButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItalicButton.Click
        Try
            If ItalicButton.Checked Then
                ' Each character gets its own new Font, built from that character's font, so mixed
                ' families, sizes and other styles survive. A whole-range SelectionFont would be
                ' Nothing for mixed text. Example: SelectionStart 5 and SelectionLength 3 visit 5,
                ' 6 and 7, then restore 5 and 3.
                If TextEditor.SelectionLength <> 0 Then
                    Dim start As Integer = TextEditor.SelectionStart
                    Dim length As Integer = TextEditor.SelectionLength
                    Dim i As Integer
                    For i = start To start + length - 1
                        TextEditor.SelectionStart = i
                        TextEditor.SelectionLength = 1
                        TextEditor.SelectionFont = New Font(TextEditor.SelectionFont, TextEditor.SelectionFont.Style Or FontStyle.Italic)
                    Next

                    TextEditor.SelectionStart = start
                    TextEditor.SelectionLength = length
                    TextEditor.Focus()
                Else
                    ' With no selection this sets the insertion font at the caret, so only text
                    ' typed next becomes italic.
                    TextEditor.SelectionFont = New Font(TextEditor.SelectionFont, TextEditor.SelectionFont.Style Or FontStyle.Italic)
                End If
            Else
                If TextEditor.SelectionLength <> 0 Then
                    Dim start As Integer = TextEditor.SelectionStart
                    Dim length As Integer = TextEditor.SelectionLength
                    Dim i As Integer
                    For i = start To start + length - 1
                        TextEditor.SelectionStart = i
                        TextEditor.SelectionLength = 1
                        ' And Not clears only the italic bit. Bold and Italic (1 Or 2 = 3) And Not
                        ' 2 leaves 1, which is Bold alone.
                        TextEditor.SelectionFont = New Font(TextEditor.SelectionFont, TextEditor.SelectionFont.Style And Not FontStyle.Italic)

                    Next
                    TextEditor.SelectionStart = start
                    TextEditor.SelectionLength = length
                    TextEditor.Focus()
                Else
                    TextEditor.SelectionFont = New Font(TextEditor.SelectionFont, TextEditor.SelectionFont.Style And Not FontStyle.Italic)
                End If
            End If
            ' Any exception is swallowed. A failure inside a loop leaves the characters before it
            ' changed and the selection on the failing character, because the restore lines are
            ' skipped.
            TextEditor.Focus()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same per-character scheme as ItalicButton_Click, for the bold bit.
    ''' </summary>
    Private Sub BoldButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BoldButton.Click
        Try
            ' Bold is bit 1 of FontStyle, so Or adds it and And Not removes it without touching
            ' Italic (2) or Underline (4).
            If BoldButton.Checked Then
                If TextEditor.SelectionLength <> 0 Then
                    Dim start As Integer = TextEditor.SelectionStart
                    Dim length As Integer = TextEditor.SelectionLength
                    Dim i As Integer
                    For i = start To start + length - 1
                        TextEditor.SelectionStart = i
                        TextEditor.SelectionLength = 1
                        TextEditor.SelectionFont = New Font(TextEditor.SelectionFont, TextEditor.SelectionFont.Style Or FontStyle.Bold)
                    Next
                    TextEditor.SelectionStart = start
                    TextEditor.SelectionLength = length
                    TextEditor.Focus()
                Else
                    TextEditor.SelectionFont = New Font(TextEditor.SelectionFont, TextEditor.SelectionFont.Style Or FontStyle.Bold)
                End If
            Else
                If TextEditor.SelectionLength <> 0 Then
                    Dim start As Integer = TextEditor.SelectionStart
                    Dim length As Integer = TextEditor.SelectionLength
                    Dim i As Integer
                    For i = start To start + length - 1
                        TextEditor.SelectionStart = i
                        TextEditor.SelectionLength = 1
                        TextEditor.SelectionFont = New Font(TextEditor.SelectionFont, TextEditor.SelectionFont.Style And Not FontStyle.Bold)
                    Next

                    TextEditor.SelectionStart = start
                    TextEditor.SelectionLength = length
                    TextEditor.Focus()
                Else
                    TextEditor.SelectionFont = New Font(TextEditor.SelectionFont, TextEditor.SelectionFont.Style And Not FontStyle.Bold)
                End If
            End If
            TextEditor.Focus()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same per-character scheme as ItalicButton_Click, for the underline bit.
    ''' </summary>
    Private Sub UnderlineButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnderlineButton.Click
        Try
            ' Underline is bit 4 of FontStyle. Regular (0) Or 4 gives 4, and Bold Or Underline (5)
            ' And Not 4 gives back Bold (1).
            If UnderlineButton.Checked Then
                If TextEditor.SelectionLength <> 0 Then
                    Dim start As Integer = TextEditor.SelectionStart
                    Dim length As Integer = TextEditor.SelectionLength
                    Dim i As Integer
                    For i = start To start + length - 1
                        TextEditor.SelectionStart = i
                        TextEditor.SelectionLength = 1
                        TextEditor.SelectionFont = New Font(TextEditor.SelectionFont, TextEditor.SelectionFont.Style Or FontStyle.Underline)
                    Next
                    TextEditor.SelectionStart = start
                    TextEditor.SelectionLength = length
                    TextEditor.Focus()
                Else
                    TextEditor.SelectionFont = New Font(TextEditor.SelectionFont, TextEditor.SelectionFont.Style Or FontStyle.Underline)
                End If
            Else
                If TextEditor.SelectionLength <> 0 Then
                    Dim start As Integer = TextEditor.SelectionStart
                    Dim length As Integer = TextEditor.SelectionLength
                    Dim i As Integer

                    For i = start To start + length - 1
                        TextEditor.SelectionStart = i
                        TextEditor.SelectionLength = 1
                        TextEditor.SelectionFont = New Font(TextEditor.SelectionFont, TextEditor.SelectionFont.Style And Not FontStyle.Underline)
                    Next
                    TextEditor.SelectionStart = start
                    TextEditor.SelectionLength = length
                    TextEditor.Focus()
                Else
                    TextEditor.SelectionFont = New Font(TextEditor.SelectionFont, TextEditor.SelectionFont.Style And Not FontStyle.Underline)

                End If
            End If
            TextEditor.Focus()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub SymbolsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolsButton.Click
        ' Toggles the symbol panel, so one button both shows and hides it.
        SymbolPanel.Visible = Not SymbolPanel.Visible
    End Sub

    ''' <summary>
    ''' OpenFile leaves CurrentFile empty when the dialog is cancelled or the file cannot be read.
    ''' FileTitleBox and FileNameList are parallel lists: the same index holds the display name
    ''' without extension and the full path. Repeats are detected by full path, so an already listed
    ''' file is only reselected.
    ''' </summary>
    Private Sub OpenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenButton.Click
        OpenFile()
        If CurrentFile <> "" Then
            Dim title As String = Path.GetFileNameWithoutExtension(CurrentFile)
            If Not FileNameList.Items.Contains(CurrentFile) Then
                FileTitleBox.Items.Add(title)
                FileNameList.Items.Add(CurrentFile)
                FileTitleBox.SelectedIndex = FileTitleBox.Items.Count - 1
            Else
                FileTitleBox.SelectedIndex = FileNameList.Items.IndexOf(CurrentFile)
            End If
        End If
        ' Focus returns to the editor with the caret after the last character, whether or not a
        ' file was loaded.
        TextEditor.Select()
        TextEditor.SelectionStart = TextEditor.TextLength
    End Sub

    Private Sub OpenFile()
        Try


            Dim fileName As String = ChooseFileToOpen()
            If fileName <> "" Then

                Try
                    ' Assigning Rtf throws when the content is not valid RTF, so the catch reloads
                    ' the same file as plain text with the same encoding. Files saved by
                    ' SaveButton_Click, which are RTF even when named .txt, come back formatted.
                    TextEditor.Rtf = System.IO.File.ReadAllText(fileName, System.Text.Encoding.Default)
                Catch ex As Exception
                    TextEditor.Text = System.IO.File.ReadAllText(fileName, System.Text.Encoding.Default)
                End Try
                ' CurrentFile is set only after one of the two loads succeeds. If both fail, the
                ' outer catch clears it.
                CurrentFile = fileName
            Else
                ' An empty CurrentFile signals a cancelled dialog to OpenButton_Click.
                CurrentFile = ""
            End If
        Catch ex As Exception
            ' A file that cannot be read is not registered, as after a cancelled dialog.
            CurrentFile = ""
            MsgBox("The file cannot be opened", MsgBoxStyle.Critical, "Open")
        End Try
    End Sub

    Private Function ChooseFileToOpen() As String
        ' The Using block disposes the dialog on every path, including the early Return.
        Using dialog As New OpenFileDialog()
            dialog.Multiselect = False
            dialog.InitialDirectory = Module1.DocumentsFolder
            dialog.ShowReadOnly = False
            dialog.ReadOnlyChecked = False
            ' Two filter entries, so the dialog starts on the .rtf and .txt entry, with all files
            ' as the second choice.
            dialog.Filter = "TextFile (*.rtf;*.txt)|*.rtf;*.txt|All Files (*.*)|*.*"
            If dialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Return dialog.FileName
            Else
                Return ""
            End If
        End Using
    End Function

    Private Sub CutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutButton.Click
        TextEditor.Cut()
    End Sub

    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        TextEditor.Copy()
    End Sub

    Private Sub PasteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteButton.Click
        TextEditor.Paste()
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' The default name is built from the start of the text. Length 19 or less uses the whole
        ' text, and anything longer is cut to its first 20 characters by Mid, which is 1-based. A
        ' 25-character text gives its first 20, a 12-character text all 12, and an empty text
        ' gives "Untitled".
        Dim textLength As Integer = TextEditor.Text.Length
        Dim suggestedName As String = ""
        If textLength > 0 Then
            If textLength > 19 Then
                suggestedName = Mid(TextEditor.Text, 1, 20)
            Else
                suggestedName = TextEditor.Text
            End If
        End If
        If suggestedName = "" Then suggestedName = "Untitled"

        SaveFileDialog1.FileName = suggestedName
        SaveFileDialog1.Filter = "TextFile (*.rtf;*.txt)|*.rtf;*.txt|All Files (*.*)|*.*"
        SaveFileDialog1.InitialDirectory = Module1.DocumentsFolder
        Try
            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                ' SaveFile with only a path writes RTF whatever the chosen extension, which
                ' OpenFile's Rtf-first read depends on.
                TextEditor.SaveFile(SaveFileDialog1.FileName)
                CurrentFile = SaveFileDialog1.FileName

                ' Clearing Modified marks the editor content as matching the saved file.
                TextEditor.Modified = False

                ' Registers the saved file in the same parallel lists as OpenButton_Click.
                If CurrentFile <> "" Then
                    Dim title As String = Path.GetFileNameWithoutExtension(CurrentFile)
                    If Not FileNameList.Items.Contains(CurrentFile) Then
                        FileTitleBox.Items.Add(title)
                        FileNameList.Items.Add(CurrentFile)
                        FileTitleBox.SelectedIndex = FileTitleBox.Items.Count - 1
                    Else
                        FileTitleBox.SelectedIndex = FileNameList.Items.IndexOf(CurrentFile)
                    End If
                End If
                ' Same caret placement as after opening: editor focused, caret at the end.
                TextEditor.Select()
                TextEditor.SelectionStart = TextEditor.TextLength
            End If

        Catch ex As Exception
            MsgBox("The file cannot be saved", MsgBoxStyle.Critical, "Save")
        End Try
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click

        ' The placeholder text stands for no file chosen, so nothing is deleted or removed.
        If FileTitleBox.Text = "--< No Selection >--" Then
            Exit Sub
        End If

        If MessageBox.Show("Do you want to delete """ & FileTitleBox.Text & """ from disk ?", "Delete File", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Dim filePath As String = ""
        ' The FileTitleBox index is used directly in FileNameList, which relies on the two lists
        ' staying aligned.
        filePath = FileNameList.Items(FileTitleBox.SelectedIndex)
        Try
            ' File.Delete raises no error for a path that no longer exists, so the entry is then
            ' still removed from both lists. An error such as denied access keeps both entries and
            ' shows the full exception text.
            System.IO.File.Delete(filePath)
            Dim i As Integer = FileTitleBox.SelectedIndex
            ' The same index is removed from both lists, so the lists stay aligned for later
            ' deletes and lookups.
            FileTitleBox.Items.RemoveAt(i)
            FileNameList.Items.RemoveAt(i)
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub InsertSymbolText(ByVal charCode As String)
        ' On Error Resume Next makes each failing statement be skipped, and the method goes on
        ' with the next one instead of stopping.
        On Error Resume Next

        Dim startLoc As Integer = TextEditor.SelectionStart
        Dim selectionFont As Font
        Dim symbolFont As Font
        selectionFont = TextEditor.SelectionFont
        ' The symbol font keeps the current selection's size and style and takes its family name
        ' from LF.
        symbolFont = New Font(LF("qmRX9NuUfnWeV2QAfawL3OW7334/xnL6fm8mF78Xtek=", "MelveNor"), selectionFont.Size, selectionFont.Style)

        TextEditor3.Font = symbolFont
        ' halfPoints is twice the point size, rounded by Convert.ToInt16: 11 pt gives 22, and
        ' 10.25 pt gives 20.5, which rounds to 20. It is placed in the RTF right after the LF
        ' prefix.
        Dim halfPoints As Short = Convert.ToInt16(selectionFont.Size * 2)
        Dim rtf As String

        rtf = LF("o9MiX36PlEOMrp6Ki/bDay+FQC+8Uv4A+jq28DWkWF5f+SgsRL58F45qQ9RJLpIaUXA9DGdfO4XAit/BxKq83C4pcSzKEUb9q9JT/Ire3pDv6N1RjrunqogalKHMlb0d9csWLF9ZIe6PwEptz24Ebg/KdUxiIA/SxygrEeir6Oc=", "MelveNor") & halfPoints & "\u" & charCode & "?\par}"

        ' The symbol is built as RTF in TextEditor3, and only its plain Text is copied into
        ' TextEditor.
        TextEditor3.Rtf = rtf

        ' The order matters. The insertion font is set, the selection is replaced by the symbol,
        ' the one new character is selected and given symbolFont, and then the caret moves past it
        ' and the original font is restored. With the caret at 10, the symbol lands at 10 and the
        ' caret ends at 11, typing in the old font.
        TextEditor.SelectionFont = symbolFont
        TextEditor.SelectedText = TextEditor3.Text
        TextEditor.SelectionStart = startLoc
        TextEditor.SelectionLength = 1
        TextEditor.SelectionFont = symbolFont
        TextEditor.SelectionStart = startLoc + 1
        TextEditor.SelectionLength = 0
        TextEditor.SelectionFont = selectionFont
        TextEditor.Focus()
    End Sub

    ' Each symbol button inserts its symbol, a code of the SymbolCodes table, at the caret.
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        InsertSymbolText(CStr(&H2300))
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        InsertSymbolText(CStr(&H2316))
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        InsertSymbolText(CStr(&H00B1))
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        InsertSymbolText(CStr(&H00B0))
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        InsertSymbolText(CStr(&H00B5))
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        InsertSymbolText(CStr(&H2220))
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        InsertSymbolText(CStr(&H25EF))
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        InsertSymbolText(CStr(&H233E))
    End Sub

    Private Sub ToolStripButton13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton13.Click
        InsertSymbolText(CStr(&H22A5))
    End Sub

    Private Sub ToolStripButton14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton14.Click
        InsertSymbolText(CStr(&H232F))
    End Sub

    Private Sub ToolStripButton15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton15.Click
        InsertSymbolText(CStr(&H2330))
    End Sub

    Private Sub ToolStripButton16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton16.Click
        InsertSymbolText(CStr(&H2500))
    End Sub

    Private Sub ToolStripButton17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton17.Click
        InsertSymbolText(CStr(&H23E5))
    End Sub

    Private Sub ToolStripButton18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton18.Click
        InsertSymbolText(CStr(&H24BA))
    End Sub

    Private Sub ToolStripButton19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton19.Click
        InsertSymbolText(CStr(&H24BB))
    End Sub

    Private Sub ToolStripButton20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton20.Click
        InsertSymbolText(CStr(&H24C1))
    End Sub

    Private Sub ToolStripButton21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton21.Click
        InsertSymbolText(CStr(&H24C2))
    End Sub

    Private Sub ToolStripButton22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton22.Click
        InsertSymbolText(CStr(&H24C5))
    End Sub

    Private Sub ToolStripButton23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton23.Click
        InsertSymbolText(CStr(&H24C8))
    End Sub

    Private Sub ToolStripButton24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton24.Click
        InsertSymbolText(CStr(&H2104))
    End Sub

    ''' <summary>
    ''' Builds a FontProperty from the current selection, so a selection in a single font is needed
    ''' because SelectionFont is read. Selected text whose CodeOf value is in Module1.SymbolCodes
    ''' gets the same LF name that InsertSymbolText uses for symbol fonts. Otherwise the selection's
    ''' font name is used, and a name equal to that LF name is replaced by another LF result.
    ''' </summary>
    Public Function DP() As FontProperty
        Dim entry As New FontProperty
        If Module1.SymbolCodes.Contains(CodeOf(TextEditor.SelectedText)) Then
            entry.BM = LF("qmRX9NuUfnWeV2QAfawL3OW7334/xnL6fm8mF78Xtek=", "MelveNor")
        Else
            entry.BM = TextEditor.SelectionFont.Name
            If entry.BM = LF("qmRX9NuUfnWeV2QAfawL3OW7334/xnL6fm8mF78Xtek=", "MelveNor") Then
                entry.BM = LF("c1vLvFyFPyvJjBZyKKVYBQ==", "MelveNor")
            End If
        End If
        ' CShort rounds half to even, so 10.5 pt is stored as 10 and 11.5 pt as 12.
        entry.RF = CShort(TextEditor.SelectionFont.Size)
        entry.XC = "0"
        entry.FV = "0"
        entry.UP = "0"
        ' The three style flags are the strings "0" or "1", defaulting to "0" and set from Bold,
        ' Italic and Underline in that order.
        If TextEditor.SelectionFont.Bold Then entry.XC = "1"
        If TextEditor.SelectionFont.Italic Then entry.FV = "1"
        If TextEditor.SelectionFont.Underline Then entry.UP = "1"
        Return entry
    End Function

    ''' <summary>
    ''' TXT and i are Object, so the GetFontName, GetFontSize and GetParameterOnsubString calls are
    ''' resolved at run time. A TXT without them fails only when called.
    ''' </summary>
    Public Function KS(ByVal TXT As Object, ByVal i As Object) As FontProperty
        Dim entry As New FontProperty
        entry.BM = FamilyName(TXT.GetFontName(i, 1))
        ' Unlike DP, the size is multiplied by 4, so 12 becomes 48.
        entry.RF = TXT.GetFontSize(i, 1) * 4
        entry.XC = "0"
        entry.FV = "0"
        entry.UP = "0"
        ' Selectors 0, 1 and 2 fill the same three flags that DP fills from Bold, Italic and
        ' Underline. Only a result equal to 1 sets "1"; any other value leaves "0".
        If TXT.GetParameterOnsubString(0, i, 1) = 1 Then entry.XC = "1"
        If TXT.GetParameterOnsubString(1, i, 1) = 1 Then entry.FV = "1"
        If TXT.GetParameterOnsubString(2, i, 1) = 1 Then entry.UP = "1"
        Return entry
    End Function

End Class
