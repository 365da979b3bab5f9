Imports System.IO

''' <summary>
''' Tests of the editor's styling, alignment, clipboard, symbol and file-list controls. Each test
''' gets a new control from HostedControl, and file dialogs and message boxes are answered through
''' Drive.
''' </summary>
Public Class EditorTests
    Inherits HostedControl

    ''' <summary>
    ''' Selecting through SelectText raises SelectionChanged, so this also moves the selection;
    ''' callers select again before they act.
    ''' </summary>
    Private Function StyleAt(ByVal index As Integer) As FontStyle
        SelectText(index, 1)
        Return control.TextEditor.SelectionFont.Style
    End Function

    <Fact>
    Public Sub BoldItalicUnderlineStyleTheSelectionByButtonAndKey()
        ' Pairs get one style each: "ab" bold, "cd" italic, "ef" underline.
        control.TextEditor.Text = "abcdef"
        SelectText(0, 2)
        control.BoldButton.PerformClick()
        SelectText(2, 2)
        control.ItalicButton.PerformClick()
        SelectText(4, 2)
        control.UnderlineButton.PerformClick()

        ' A key acts on one character here: Mono reports no SelectionFont for several characters
        ' restyled one by one, and the key handler reads it.
        SelectText(1, 1)
        ' Ctrl+B on the bold "b" turns bold off, and the button shows the new state, unchecked.
        Press(Keys.Control Or Keys.B)
        Assert.False(control.BoldButton.Checked)
        SelectText(2, 1)
        ' Ctrl+U on the italic "c" adds underline while keeping italic, so the button ends up
        ' checked.
        Press(Keys.Control Or Keys.U)
        Assert.True(control.UnderlineButton.Checked)
        SelectText(3, 1)
        Press(Keys.Control Or Keys.I)
        Assert.False(control.ItalicButton.Checked)

        ' Traced result: a bold; b regular after 258; c italic plus underline after 261; d regular
        ' after 264; e and f underline.
        Assert.Equal({FontStyle.Bold, FontStyle.Regular, FontStyle.Italic Or FontStyle.Underline, FontStyle.Regular, FontStyle.Underline, FontStyle.Underline},
                     Enumerable.Range(0, 6).Select(AddressOf StyleAt).ToArray())

        ' A key on a selection of several fonts, which has no SelectionFont, styles all of it as
        ' its button now shows.
        SelectText(0, 6)
        Press(Keys.Control Or Keys.B)
        Dim bold = control.BoldButton.Checked
        Assert.All(Enumerable.Range(0, 6).Select(AddressOf StyleAt), Sub(style) Assert.Equal(bold, style.HasFlag(FontStyle.Bold)))

        ' A selection past 32767, the end of a Short's range, is styled too.
        control.TextEditor.Text = New String("a"c, 33000)
        SelectText(32990, 2)
        control.ItalicButton.PerformClick()
        ' 32991 is the second of the two characters selected at 32990.
        Assert.Equal(FontStyle.Italic, StyleAt(32991))
    End Sub

    <Fact>
    Public Sub AlignmentButtonsAndKeysAlignAndCheckOnlyTheirOwnButton()
        control.TextEditor.Text = "abc"
        control.TextEditor.SelectAll()
        Dim buttons = {control.AlignLeftButton, control.AlignCenterButton, control.AlignRightButton}
        ' Each step pairs an action with the index of the expected alignment: 0 left, 1 centre, 2
        ' right. The buttons and their keys run the same cycle.
        For Each step1 In {(Sub() control.AlignCenterButton.PerformClick(), 1), (Sub() control.AlignLeftButton.PerformClick(), 0), (Sub() control.AlignRightButton.PerformClick(), 2),
                           (Sub() Press(Keys.Control Or Keys.E), 1), (Sub() Press(Keys.Control Or Keys.L), 0), (Sub() Press(Keys.Control Or Keys.R), 2)}
            step1.Item1()
            Dim alignments = {HorizontalAlignment.Left, HorizontalAlignment.Center, HorizontalAlignment.Right}
            Assert.Equal(alignments(step1.Item2), control.TextEditor.SelectionAlignment)
            ' Exactly one button is checked, the one whose index matches the step.
            Assert.Equal({0, 1, 2}.Select(Function(i) i = step1.Item2), buttons.Select(Function(b) b.Checked))
        Next
    End Sub

    <Fact>
    Public Sub SelectingTextShowsItsStyleFontSizeAlignmentAndLanguage()
        control.TextEditor.Text = "abc def"
        SelectText(4, 3)
        Dim family = control.TextEditor.Font.FontFamily
        control.TextEditor.SelectionFont = New Font(family, 14, FontStyle.Bold Or FontStyle.Underline)
        control.TextEditor.SelectionAlignment = HorizontalAlignment.Center
        ' The list holds the family with a " (TrueType)" suffix, and the box must show that listed
        ' entry, not the bare family name.
        control.FontNameBox.Items.Add(family.Name & " (TrueType)")
        ' Clearing the label first means the assertion on it can only pass if the selection
        ' refilled it.
        control.LanguageLabel.Text = ""

        ' Selecting the same range again raises SelectionChanged after the styling, so the toolbar
        ' refreshes from it.
        SelectText(4, 3)

        Assert.Equal({True, False, True}, {control.BoldButton.Checked, control.ItalicButton.Checked, control.UnderlineButton.Checked})
        Assert.Equal({False, True, False}, {control.AlignLeftButton.Checked, control.AlignCenterButton.Checked, control.AlignRightButton.Checked})
        Assert.Equal(family.Name & " (TrueType)", control.FontNameBox.Text)
        ' The size box is looked up by its name among ToolStrip2's items.
        Assert.Equal("14", control.ToolStrip2.Items("FontSizeBox").Text)
        Assert.Equal(InputLanguage.CurrentInputLanguage.LayoutName, control.LanguageLabel.Text)

        ' Positions 2 to 5 are "c de", which mixes the default font with 14-point bold, so there
        ' is no single name or size to show.
        SelectText(2, 4)
        Assert.Equal("", control.FontNameBox.Text)
        Assert.Equal("", control.ToolStrip2.Items("FontSizeBox").Text)
    End Sub

    <Fact>
    Public Sub CutCopyAndPasteGoThroughTheClipboard()
        control.TextEditor.Text = "hello world"
        SelectText(0, 6)
        ' Cutting the six characters "hello " leaves "world", and position 5 is its end.
        control.CutButton.PerformClick()
        Assert.Equal("world", control.TextEditor.Text)
        SelectText(5, 0)
        control.PasteButton.PerformClick()
        ' Under Mono a paste of the cut RTF ends in a paragraph break.
        Assert.Equal("worldhello ", control.TextEditor.Text.TrimEnd(ControlChars.Lf))
        SelectText(0, 5)
        control.CopyButton.PerformClick()
        Assert.Equal("world", Clipboard.GetText())
    End Sub

    ''' <summary>
    ''' Each call makes its own GUID folder, so two files with the same name never collide. With
    ''' Nothing, only the folder is made, which leaves the file for a save to create.
    ''' </summary>
    Private Function TempFile(ByVal name As String, ByVal text As String) As String
        Dim fileName = Path.Combine(Path.GetTempPath(), "talnora-" & Guid.NewGuid().ToString("N"), name)
        Directory.CreateDirectory(Path.GetDirectoryName(fileName))
        If text IsNot Nothing Then File.WriteAllText(fileName, text)
        Return fileName
    End Function

    <Fact>
    Public Sub OpenLoadsTextOrRtfAndListsEachFileOnce()
        Dim plain = TempFile("notes.txt", "plain words")
        Dim rich = TempFile("styled.rtf", "{\rtf1\ansi {\b bold} words}")

        ' The only dialog is titled "Open"; a plain-text file raises no message box.
        Assert.Equal({"Open"}, Drive(Sub() control.OpenButton.PerformClick(), fileName:=plain))
        Assert.Equal("plain words", control.TextEditor.Text)
        Drive(Sub() control.OpenButton.PerformClick(), fileName:=rich)
        ' The RTF is loaded as rich text: the markup is gone and "bold" keeps its style, while
        ' position 6 in "words" stays regular.
        Assert.Equal("bold words", control.TextEditor.Text)
        Assert.Equal(FontStyle.Bold, StyleAt(0))
        Assert.Equal(FontStyle.Regular, StyleAt(6))
        ' Opening the first file again must not add it a second time.
        Drive(Sub() control.OpenButton.PerformClick(), fileName:=plain)

        ' Titles drop the folder and extension, while FileNameList keeps full paths at the same
        ' indices, both behind the placeholder at 0.
        Assert.Equal({"--< No Selection >--", "notes", "styled"}, control.FileTitleBox.Items.Cast(Of String)())
        Assert.Equal({"--< No Selection >--", plain, rich}, control.FileNameList.Items.Cast(Of String)())
        Assert.Equal("notes", control.FileTitleBox.Text)

        ' A file of the same name in another folder is listed apart and reselected by its path.
        Dim other = TempFile("notes.txt", "other words")
        Drive(Sub() control.OpenButton.PerformClick(), fileName:=other)
        Drive(Sub() control.OpenButton.PerformClick(), fileName:=other)
        ' Index 3 comes after the placeholder, "notes" and "styled", so reopening matched this
        ' path rather than the first "notes" title at 1.
        Assert.Equal(3, control.FileTitleBox.SelectedIndex)
    End Sub

    <Fact>
    Public Sub SaveWritesRtfAndListsTheFile()
        ' No text is passed, so the file does not exist until the save writes it.
        Dim saved = TempFile("saved.rtf", Nothing)
        control.TextEditor.Text = "kept words"

        Assert.Equal({"Save As"}, Drive(Sub() control.SaveButton.PerformClick(), fileName:=saved))

        Assert.StartsWith("{\rtf", File.ReadAllText(saved))
        Assert.Contains("kept words", File.ReadAllText(saved))
        Assert.Equal({"--< No Selection >--", "saved"}, control.FileTitleBox.Items.Cast(Of String)())
        Assert.Equal(saved, control.FileNameList.Items(1))
        ' The saved file becomes the selected entry.
        Assert.Equal(1, control.FileTitleBox.SelectedIndex)

        Dim namesake = TempFile("saved.rtf", Nothing)
        Drive(Sub() control.SaveButton.PerformClick(), fileName:=namesake)
        ' This save targets a path that already exists; Drive answers any question the dialog
        ' asks.
        Drive(Sub() control.SaveButton.PerformClick(), fileName:=namesake)
        Assert.Equal(2, control.FileTitleBox.SelectedIndex)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheChosenFileFromDiskAndListsButNotThePlaceholder()
        Dim doomed = TempFile("doomed.txt", "gone soon")
        Drive(Sub() control.OpenButton.PerformClick(), fileName:=doomed)

        ' The question names the title, not the path; answering No leaves the file on disk.
        Assert.Equal({"Do you want to delete ""doomed"" from disk ?"}, Drive(Sub() control.DeleteButton.PerformClick(), DialogResult.No))
        Assert.True(File.Exists(doomed))
        Drive(Sub() control.DeleteButton.PerformClick(), DialogResult.Yes)
        Assert.False(File.Exists(doomed))
        Assert.Equal({"--< No Selection >--"}, control.FileTitleBox.Items.Cast(Of String)())
        Assert.Equal({"--< No Selection >--"}, control.FileNameList.Items.Cast(Of String)())

        ' With the placeholder chosen, Delete opens no message box and removes nothing.
        control.FileTitleBox.SelectedIndex = 0
        Assert.Empty(Drive(Sub() control.DeleteButton.PerformClick(), DialogResult.Yes))
        Assert.Equal(1, control.FileTitleBox.Items.Count)
    End Sub

    <Fact>
    Public Sub SymbolButtonInsertsItsSymbolAtTheCaret()
        control.TextEditor.Text = "abcd"
        SelectText(2, 0)
        ' Showing the panel is checked before its button is used.
        control.SymbolsButton.PerformClick()
        Assert.True(control.SymbolPanel.Visible)

        control.ToolStripButton2.PerformClick()

        ' Under Mono the hidden RTF prefix stays in TextEditor3 as text, ending in the symbol.
        Assert.EndsWith(ChrW(&H2300), control.TextEditor3.Text.TrimEnd())
        ' TextEditor3's content lands between "ab" and "cd", at caret position 2.
        Assert.Equal("ab" & control.TextEditor3.Text & "cd", control.TextEditor.Text)

        ' Past the 16-bit range of a Short, the symbol and caret still land at the caret.
        control.TextEditor.Text = New String("a"c, 33000)
        SelectText(32990, 0)
        control.ToolStripButton2.PerformClick()
        ' The caret moves just past one inserted character, even though the position is beyond a
        ' Short's range.
        Assert.Equal(32991, control.TextEditor.SelectionStart)
        SelectText(32990, 1)
        ' The inserted character at 32990 carries TextEditor3's font.
        Assert.Equal(control.TextEditor3.Font.Name, control.TextEditor.SelectionFont.Name)
    End Sub
End Class
