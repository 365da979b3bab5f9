Imports System.IO
Imports CatiaStandIn

''' <summary>
''' Tests of the control's exchange with the CatiaApplication that Module1.Catia holds.
''' HostedControl's constructor builds and shows a new control for each test, so every test starts
''' with one drawing open, nothing selected and no recorded script calls.
''' </summary>
Public Class CatiaTests
    Inherits HostedControl

    ''' <summary>
    ''' Turns each UTF-16 code unit into four uppercase hex digits, separated by spaces, so that
    ''' shaped glyphs can be compared exactly; "ab" gives "0061 0062".
    ''' </summary>
    Private Shared Function Codes(ByVal text As String) As String
        Return String.Join(" ", text.Select(Function(c) AscW(c).ToString("X4")))
    End Function

    <Fact>
    Public Sub LoadConnectsToCatiaAndShowsTheWholeControl()
        ' These hold before any action, because showing the host in HostedControl's constructor
        ' has already run the control's Load.
        Assert.IsType(Of CatiaApplication)(TALNORA.Module1.Catia)
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), TALNORA.Module1.DocumentsFolder)
        Assert.Equal("--< No Selection >--", control.FileTitleBox.Text)
        Assert.True(control.ClientRectangle.Contains(control.Panel1.Bounds))
        Assert.True(control.ClientRectangle.Contains(control.StatusStrip1.Bounds))
    End Sub

    <Fact>
    Public Sub CreateSendsShapedRightToLeftLinesWithOneFontEntryACharacter()
        ' Kaf with fatha, teh, alef, beh, a space, a digit run, a lam-alef; then seen and alef.
        control.TextEditor.Text = "کَتاب 12 لا" & vbLf & "سا"
        ' Zero-based editor positions: 4 is beh and 6 is the digit "1" (kaf 0, fatha 1, teh 2,
        ' alef 3).
        For Each bold In {4, 6}
            SelectText(bold, 1)
            control.BoldButton.PerformClick()
        Next
        ' Alignment is set on the whole text, and it arrives as the third argument, "Center".
        control.TextEditor.SelectAll()
        control.AlignCenterButton.PerformClick()

        ' Drive returns the text of each message box the click opened, so this expects exactly one
        ' message, with this exact text.
        Assert.Equal({"utPjnEv8j3NyojZeZ+W2bg=="}, Drive(Sub() control.CreateButton.PerformClick()))

        Dim scriptCall = Assert.Single(Catia.SystemService.Calls)
        ' The first ExecuteScript argument is the library folder, which must be the folder of the
        ' assembly that holds the control.
        Assert.Equal(Path.GetDirectoryName(GetType(TALNORA.Application).Assembly.Location), scriptCall(0))
        ' The fifth argument is the parameter array, and its first element is itself an array of
        ' text, fonts and alignment.
        Dim args = CType(CType(scriptCall(4), Object())(0), Object())
        ' Lam-alef isolated, space, "12", space, beh isolated, alef final, teh medial, fatha, kaf
        ' initial: the fatha between kaf and teh does not keep them apart.
        Assert.Equal("FEFB 0020 0031 0032 0020 0628 FE8E FE98 064E FB90 000A FE8E FEB3", Codes(CStr(args(0))))
        Dim fonts = CType(args(1), Object())
        ' There are 14 entries for 13 characters sent. The comparison below skips the first entry
        ' and lines up each of the rest with one sent character.
        Assert.Equal(14, fonts.Length)
        ' Beh (character 4) is the 6th character sent, and "1" (character 6) the 3rd.
        Assert.Equal("0010010000000", String.Concat(fonts.Skip(1).Select(Function(f) CType(f, TALNORA.FontProperty).XC)))
        Assert.Equal("Center", args(2))
    End Sub

    <Fact>
    Public Sub CreateWithoutADrawingOrScriptLibraryShowsTheFailure()
        control.TextEditor.Text = "ب"
        ' With no open document, ActiveDocument throws a COMException before any script runs.
        Catia.OpenDocument = Nothing
        Assert.Equal({"0xwbnFhFia0QWmXHyrf92Je5BRfJ9w+slIarKx4iCp8="}, Drive(Sub() control.CreateButton.PerformClick()))
        ' A plain Document has a Selection but no Sheets, so it fails at a different point; only
        ' the start of that message is checked.
        Catia.OpenDocument = New Document()
        Assert.StartsWith("ksGhmWaPBSWtUV", Assert.Single(Drive(Sub() control.CreateButton.PerformClick())))
        Catia.OpenDocument = New DrawingDocument()
        ' This folder under the temp path is never created, so ExecuteScript throws before it
        ' records the call, and the control shows the exception text unchanged.
        TALNORA.Module1.ScriptLibrary = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Assert.Equal({"The library " & TALNORA.Module1.ScriptLibrary & " cannot be found."}, Drive(Sub() control.CreateButton.PerformClick()))
        ' None of the three attempts reached Calls.Add.
        Assert.Empty(Catia.SystemService.Calls)
    End Sub

    <Fact>
    Public Sub ApplyAndSelectForEditNeedOneSelectedText()
        control.TextEditor.Text = "ب"
        Dim selection = Catia.ActiveDocument.Selection
        ' Each button is tried twice: first with no selected element, then with two. Each case
        ' shows its own message.
        For Each button In {control.ApplyButton, control.SelectTextButton}
            selection.Items.Clear()
            Assert.Equal({"H4XaqxwYi+q0V0YJcZ3talgmRrGzernfXn3pPaowxkjfu/yHafB4a2T15ZnGhGgXCZrzB0Tk3nvLV9OW/ZFekw=="}, Drive(Sub() button.PerformClick()))
            selection.Items.AddRange({New TextElement("a", "Arial", 3.5), New TextElement("b", "Arial", 3.5)})
            Assert.Equal({"WzUu0xwefcPIrhxMZF2ccBSN02wdKOVBz2g6fD3/L3g="}, Drive(Sub() button.PerformClick()))
        Next
        Assert.Empty(Catia.SystemService.Calls)
        ' A rejected selection leaves the editor text as it was.
        Assert.Equal("ب", control.TextEditor.Text)
    End Sub

    <Fact>
    Public Sub KSReadsACharacterOfADrawingText()
        Dim text As New TextElement("ab", "Arial", 3.5)
        ' Fonts is zero-based while characters are numbered from 1, so this restyles character 2,
        ' the "b", which is then read below.
        text.Fonts(1) = New CharacterFont With {.Name = "Tahoma (TrueType)", .Size = 2.5, .Bold = True, .Underline = True}

        Dim entry = control.KS(text, 2)

        Assert.Equal({"Tahoma", "10", "1", "0", "1"}, {entry.BM, CStr(entry.RF), entry.XC, entry.FV, entry.UP})
        Assert.Equal("Arial", control.KS(New TextElement("a", "Arial (OpenType)", 1), 1).BM)
    End Sub

    <Fact>
    Public Sub DPReadsTheSelectedCharacterOfTheTextEditor()
        control.TextEditor.Text = "abc"
        ' This selects only the "b", the second character.
        control.TextEditor.Select(1, 1)
        control.TextEditor.SelectionFont = New Font(control.TextEditor.Font.FontFamily, 10.5, FontStyle.Italic Or FontStyle.Underline)

        Dim entry = control.DP()

        Assert.Equal({control.TextEditor.SelectionFont.Name, "10", "0", "1", "1"}, {entry.BM, CStr(entry.RF), entry.XC, entry.FV, entry.UP})
    End Sub
End Class
