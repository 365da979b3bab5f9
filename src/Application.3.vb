Imports System.IO

Partial Public Class Application
    Inherits UserControl

    ''' <summary>
    ''' Exceptions are swallowed so a selection the box cannot report never breaks the caret. The
    ''' alignment buttons are resynced before the font controls.
    ''' </summary>
    Private Sub PG_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PG.SelectionChanged
        Try
            Select Case PG.SelectionAlignment
                Case HorizontalAlignment.Left
                    TE(sender, e)
                Case HorizontalAlignment.Right
                    NI(sender, e)
                Case HorizontalAlignment.Center
                    VC(sender, e)
            End Select

            ' SelectionFont is Nothing when the selection spans more than one font, so the name
            ' and size boxes are cleared instead.
            If Not PG.SelectionFont Is Nothing Then
                If Not PG.SelectionFont.Bold Then
                    WJ.Checked = False
                Else
                    WJ.Checked = True
                End If

                If Not PG.SelectionFont.Italic Then
                    QL.Checked = False
                Else
                    QL.Checked = True
                End If

                If Not PG.SelectionFont.Underline Then
                    FS.Checked = False
                Else
                    FS.Checked = True
                End If

                ' Font list items carry a " (TrueType)" or " (OpenType)" suffix. For example,
                ' "Arial" is shown as "Arial (TrueType)" when that item exists; otherwise the bare
                ' name stays as typed text.
                Dim xFontName As String = PG.SelectionFont.Name
                If RG.Text = xFontName & " (TrueType)" Or RG.Text = xFontName & " (OpenType)" Then
                Else
                    RG.Text = xFontName
                    If RG.Items.Contains(xFontName & " (TrueType)") Then
                        RG.Text = xFontName & " (TrueType)"
                    ElseIf RG.Items.Contains(xFontName & " (OpenType)") Then
                        RG.Text = xFontName & " (OpenType)"
                    End If
                End If
                If RG.Text = "" Then
                    If RG.Items.Contains(xFontName & " (TrueType)") Then
                        RG.Text = xFontName & " (TrueType)"
                    ElseIf RG.Items.Contains(xFontName & " (OpenType)") Then
                        RG.Text = xFontName & " (OpenType)"
                    End If
                End If

                If RG.Items.Contains(xFontName & " (TrueType)") Then
                    RG.SelectedItem = xFontName & " (TrueType)"
                ElseIf RG.Items.Contains(xFontName & " (OpenType)") Then
                    RG.SelectedItem = xFontName & " (OpenType)"
                End If

                ' Size is written as its text form, so 10.5 appears as "10.5".
                CR.Text = PG.SelectionFont.Size
            Else
                RG.Text = ""
                CR.Text = ""
            End If

            ' NK runs on every selection and key event, after the controls are updated.
            NK()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PG.KeyPress
        NK()
    End Sub

    Private Sub PG_KeyDown_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PG.KeyDown
        NK()

        ' The click handlers act on the button's current Checked state. Checked is then reread
        ' from the resulting font, so the button matches the text. A selection of several fonts
        ' has no SelectionFont, and the button keeps the state the click gave it.
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.B
                    WJ.PerformClick()
                    If PG.SelectionFont Is Nothing Then
                    ElseIf Not PG.SelectionFont.Bold Then
                        WJ.Checked = False
                    Else
                        WJ.Checked = True
                    End If
                    e.SuppressKeyPress = True

                Case Keys.I
                    QL.PerformClick()

                    If PG.SelectionFont Is Nothing Then
                    ElseIf Not PG.SelectionFont.Italic Then
                        QL.Checked = False
                    Else
                        QL.Checked = True
                    End If
                    e.SuppressKeyPress = True

                Case Keys.U
                    FS.PerformClick()

                    If PG.SelectionFont Is Nothing Then
                    ElseIf Not PG.SelectionFont.Underline Then
                        FS.Checked = False
                    Else
                        FS.Checked = True
                    End If
                    e.SuppressKeyPress = True

                Case Keys.L
                    TE(sender, e)

                Case Keys.E
                    VC(sender, e)

                Case Keys.R
                    NI(sender, e)

            End Select

        End If
    End Sub

    Private Sub PG_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PG.KeyUp
        NK()
    End Sub

    ''' <summary>
    ''' Shows the current keyboard input language in the status label.
    ''' </summary>
    Private Sub NK()
        JF.Text = InputLanguage.CurrentInputLanguage.LayoutName
    End Sub

    ''' <summary>
    ''' TE, NI and VC align the selection left, right and centre, and check only their own button.
    ''' </summary>
    Private Sub TE(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HP.Click
        PG.SelectionAlignment = HorizontalAlignment.Left
        HP.Checked = True
        LO.Checked = False
        QD.Checked = False
    End Sub

    Private Sub NI(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LO.Click
        PG.SelectionAlignment = HorizontalAlignment.Right
        HP.Checked = False
        LO.Checked = True
        QD.Checked = False
    End Sub

    Private Sub VC(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QD.Click
        PG.SelectionAlignment = HorizontalAlignment.Center
        HP.Checked = False
        LO.Checked = False
        QD.Checked = True
    End Sub

    ''' <summary>
    ''' A selection with mixed fonts has no single SelectionFont. Each character is restyled on its
    ''' own so its family and size stay and only the italic bit changes. For example, start 5 and
    ''' length 3 restyles characters 5, 6 and 7, and then the original selection is restored.
    ''' </summary>
    Private Sub QL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QL.Click
        Try
            Dim afnt As Font = Nothing
            If QL.Checked Then
                If PG.SelectionLength <> 0 Then
                    Dim x As Integer = PG.SelectionStart
                    Dim y As Integer = PG.SelectionLength
                    Dim i As Integer
                    For i = x To x + y - 1
                        PG.SelectionStart = i
                        PG.SelectionLength = 1
                        afnt = New Font(PG.SelectionFont, PG.SelectionFont.Style Or FontStyle.Italic)
                        PG.SelectionFont = afnt
                    Next

                    PG.SelectionStart = x
                    PG.SelectionLength = y
                    PG.Focus()
                Else
                    ' With no selection, this sets the style for text typed next at the caret.
                    PG.SelectionFont = New Font(PG.SelectionFont, PG.SelectionFont.Style Or FontStyle.Italic)
                End If
            Else
                If PG.SelectionLength <> 0 Then
                    Dim x As Integer = PG.SelectionStart
                    Dim y As Integer = PG.SelectionLength
                    Dim i As Integer
                    For i = x To x + y - 1
                        PG.SelectionStart = i
                        PG.SelectionLength = 1
                        afnt = New Font(PG.SelectionFont, PG.SelectionFont.Style And Not FontStyle.Italic)
                        PG.SelectionFont = afnt

                    Next
                    PG.SelectionStart = x
                    PG.SelectionLength = y
                    PG.Focus()
                Else
                    PG.SelectionFont = New Font(PG.SelectionFont, PG.SelectionFont.Style And Not FontStyle.Italic)
                End If
            End If
            PG.Focus()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same per-character scheme as QL_Click, for the bold bit.
    ''' </summary>
    Private Sub WJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WJ.Click
        Try
            Dim afnt As Font = Nothing
            If WJ.Checked Then
                If PG.SelectionLength <> 0 Then
                    Dim x As Integer = PG.SelectionStart
                    Dim y As Integer = PG.SelectionLength
                    Dim i As Integer
                    For i = x To x + y - 1
                        PG.SelectionStart = i
                        PG.SelectionLength = 1
                        afnt = New Font(PG.SelectionFont, PG.SelectionFont.Style Or FontStyle.Bold)
                        PG.SelectionFont = afnt
                    Next
                    PG.SelectionStart = x
                    PG.SelectionLength = y
                    PG.Focus()
                Else
                    PG.SelectionFont = New Font(PG.SelectionFont, PG.SelectionFont.Style Or FontStyle.Bold)
                End If
            Else
                If PG.SelectionLength <> 0 Then
                    Dim x As Integer = PG.SelectionStart
                    Dim y As Integer = PG.SelectionLength
                    Dim i As Integer
                    For i = x To x + y - 1
                        PG.SelectionStart = i
                        PG.SelectionLength = 1
                        afnt = New Font(PG.SelectionFont, PG.SelectionFont.Style And Not FontStyle.Bold)
                        PG.SelectionFont = afnt
                    Next

                    PG.SelectionStart = x
                    PG.SelectionLength = y
                    PG.Focus()
                Else
                    PG.SelectionFont = New Font(PG.SelectionFont, PG.SelectionFont.Style And Not FontStyle.Bold)
                End If
            End If
            PG.Focus()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same per-character scheme as QL_Click, for the underline bit.
    ''' </summary>
    Private Sub FS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FS.Click
        Try
            Dim afnt As Font = Nothing
            If FS.Checked Then
                If PG.SelectionLength <> 0 Then
                    Dim x As Integer = PG.SelectionStart
                    Dim y As Integer = PG.SelectionLength
                    Dim i As Integer
                    For i = x To x + y - 1
                        PG.SelectionStart = i
                        PG.SelectionLength = 1
                        afnt = New Font(PG.SelectionFont, PG.SelectionFont.Style Or FontStyle.Underline)
                        PG.SelectionFont = afnt
                    Next
                    PG.SelectionStart = x
                    PG.SelectionLength = y
                    PG.Focus()
                Else
                    PG.SelectionFont = New Font(PG.SelectionFont, PG.SelectionFont.Style Or FontStyle.Underline)
                End If
            Else
                If PG.SelectionLength <> 0 Then
                    Dim x As Integer = PG.SelectionStart
                    Dim y As Integer = PG.SelectionLength
                    Dim i As Integer

                    For i = x To x + y - 1
                        PG.SelectionStart = i
                        PG.SelectionLength = 1
                        afnt = New Font(PG.SelectionFont, PG.SelectionFont.Style And Not FontStyle.Underline)
                        PG.SelectionFont = afnt
                    Next
                    PG.SelectionStart = x
                    PG.SelectionLength = y
                    PG.Focus()
                Else
                    PG.SelectionFont = New Font(PG.SelectionFont, PG.SelectionFont.Style And Not FontStyle.Underline)

                End If
            End If
            PG.Focus()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub EG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EG.Click
        If SymbolPanel.Visible = False Then
            SymbolPanel.Visible = True
        Else
            SymbolPanel.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' OpenFile leaves BC empty when the dialog is cancelled or the file cannot be read. HI and
    ''' FileNameList are parallel lists: the same index holds the display name without extension and
    ''' the full path. Repeats are detected by full path, so an already listed file is only reselected.
    ''' </summary>
    Private Sub PJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PJ.Click
        OpenFile()
        If BC Is "" Then
        Else
            Dim StrKind As String = ""
            StrKind = Path.GetFileNameWithoutExtension(BC)
            If Not FileNameList.Items.Contains(BC) Then
                HI.Items.Add(StrKind)
                FileNameList.Items.Add(BC)
                HI.SelectedIndex = HI.Items.Count - 1
            Else
                HI.SelectedIndex = FileNameList.Items.IndexOf(BC)
            End If
        End If
        PG.Select()
        ' Places the caret after the loaded text.
        PG.SelectionStart = PG.TextLength
    End Sub

    Private Sub OpenFile()
        Try


            Dim eFile As String = OpenFileDialog()
            If Not Object.Equals(eFile, "") Then

                Try
                    ' Setting Rtf throws when the file is not valid RTF, so the same bytes are
                    ' then loaded as plain text. Encoding.Default is the system ANSI code page.
                    PG.Rtf = System.IO.File.ReadAllText(eFile, System.Text.Encoding.Default)
                Catch ex As Exception
                    PG.Text = System.IO.File.ReadAllText(eFile, System.Text.Encoding.Default)
                End Try
                BC = eFile
            Else
                ' An empty BC signals a cancelled dialog to PJ_Click.
                BC = ""
            End If
            eFile = Nothing
        Catch ex As Exception
            ' A file that cannot be read is not registered, as after a cancelled dialog.
            BC = ""
            MsgBox("The file cannot be opened", MsgBoxStyle.Critical, "Open")
        End Try
    End Sub

    Private Function OpenFileDialog() As String
        Using loadOpen As New System.Windows.Forms.OpenFileDialog()
            loadOpen.Multiselect = False
            loadOpen.InitialDirectory = Module1.TC
            loadOpen.ShowReadOnly = False
            loadOpen.ReadOnlyChecked = False
            loadOpen.Filter = "TextFile (*.rtf;*.txt)|*.rtf;*.txt|All Files (*.*)|*.*"
            If loadOpen.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Return loadOpen.FileName
            Else
                Return ""
            End If
        End Using
    End Function

    Private Sub KJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KJ.Click
        PG.Cut()
    End Sub

    Private Sub TQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TQ.Click
        PG.Copy()
    End Sub

    Private Sub YG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YG.Click
        PG.Paste()
    End Sub

    ''' <summary>
    ''' The suggested file name is the first 20 characters of the text. Mid is 1-based, so Mid(text,
    ''' 1, 20) takes characters 1 to 20. Text of 19 characters or fewer is used whole, and empty
    ''' text gives "Untitled".
    ''' </summary>
    Private Sub CJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CJ.Click
        Dim LN As Integer = PG.Text.Length
        Dim StrKind As String = ""
        If LN > 0 Then
            If LN > 19 Then
                StrKind = Mid(PG.Text, 1, 20)
            Else
                StrKind = PG.Text
            End If
        End If
        If StrKind = "" Then StrKind = "Untitled"

        SaveFileDialog1.FileName = StrKind
        SaveFileDialog1.Filter = "TextFile (*.rtf;*.txt)|*.rtf;*.txt|All Files (*.*)|*.*"
        SaveFileDialog1.InitialDirectory = Module1.TC
        Try
            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                ' SaveFile with only a path writes RTF, whatever extension was chosen.
                PG.SaveFile(SaveFileDialog1.FileName)
                BC = SaveFileDialog1.FileName

                ' Clearing Modified marks the content as matching the file just written.
                PG.Modified = False

                ' Registers the saved file in the same parallel lists as PJ_Click.
                If BC Is "" Then
                Else

                    Dim StrKind1 As String = ""
                    StrKind1 = Path.GetFileNameWithoutExtension(BC)
                    If Not FileNameList.Items.Contains(BC) Then
                        HI.Items.Add(StrKind1)
                        FileNameList.Items.Add(BC)
                        HI.SelectedIndex = HI.Items.Count - 1
                    Else
                        HI.SelectedIndex = FileNameList.Items.IndexOf(BC)
                    End If
                End If
                PG.Select()
                PG.SelectionStart = PG.TextLength
            End If

        Catch ex As Exception
            MsgBox("The file cannot be saved", MsgBoxStyle.Critical, "Save")
        End Try
    End Sub

    Private Sub HU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HU.Click

        ' This text is the placeholder shown when no file is chosen.
        If HI.Text = "--< No Selection >--" Then
            Exit Sub
        End If

        If MessageBox.Show("Do you want to delete """ & HI.Text & """ from disk ?", "Delete File", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Dim deLine As String = ""
        ' The HI index is used directly in FileNameList, which relies on the two lists staying
        ' aligned.
        deLine = FileNameList.Items(HI.SelectedIndex)
        Try
            ' Both list entries are removed only after the delete succeeds, and at the same index,
            ' which keeps the lists aligned.
            System.IO.File.Delete(deLine)
            Dim i As Integer = HI.SelectedIndex
            HI.Items.RemoveAt(i)
            FileNameList.Items.RemoveAt(i)
        Catch exo As Exception
            MessageBox.Show(exo.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub InsertSymbolText(ByVal TU As String)
        ' Any failing step is skipped and the next one still runs.
        On Error Resume Next

        Dim startLoc As Integer = PG.SelectionStart
        Dim SlectFont As Font
        Dim SymFont As Font
        Dim LeF As Integer = PG.Text.Length
        SlectFont = PG.SelectionFont
        SymFont = New Font(LF("qmRX9NuUfnWeV2QAfawL3OW7334/xnL6fm8mF78Xtek=", "MelveNor"), SlectFont.Size, SlectFont.Style)

        TextEditor3.Font = SymFont
        ' RTF \fs takes half-points, so a 12 pt selection gives 24.
        Dim sz As Short = Convert.ToInt16(SlectFont.Size * 2)
        Dim xrtf As String

        xrtf = LF("o9MiX36PlEOMrp6Ki/bDay+FQC+8Uv4A+jq28DWkWF5f+SgsRL58F45qQ9RJLpIaUXA9DGdfO4XAit/BxKq83C4pcSzKEUb9q9JT/Ire3pDv6N1RjrunqogalKHMlb0d9csWLF9ZIe6PwEptz24Ebg/KdUxiIA/SxygrEeir6Oc=", "MelveNor") & sz & "\u" & TU & "?\par}"

        ' The symbol is built as RTF in TextEditor3, and only its plain Text is copied into PG.
        TextEditor3.Rtf = xrtf

        PG.SelectionFont = SymFont
        PG.SelectedText = TextEditor3.Text
        PG.SelectionStart = startLoc
        ' Reapplies the symbol font to the one inserted character at startLoc.
        PG.SelectionLength = 1
        PG.SelectionFont = SymFont
        PG.SelectionStart = startLoc + 1
        PG.SelectionLength = 0
        ' Leaves the caret after the symbol with the previous font, so typing continues in the
        ' font the user had.
        PG.SelectionFont = SlectFont
        PG.Focus()
    End Sub

    ' Each symbol button inserts its symbol, a code of the VR table, at the caret.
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
    ''' Flags are returned as the strings "1" and "0".
    ''' </summary>
    Public Function DP() As FontProperty
        Dim xProp As New FontProperty
        If Module1.VR.Contains(JK(PG.SelectedText)) Then
            xProp.BM = LF("qmRX9NuUfnWeV2QAfawL3OW7334/xnL6fm8mF78Xtek=", "MelveNor")
        Else
            xProp.BM = PG.SelectionFont.Name
            If xProp.BM = LF("qmRX9NuUfnWeV2QAfawL3OW7334/xnL6fm8mF78Xtek=", "MelveNor") Then
                xProp.BM = LF("c1vLvFyFPyvJjBZyKKVYBQ==", "MelveNor")
            End If
        End If
        ' CShort rounds half to even, so 10.5 becomes 10 and 11.5 becomes 12.
        xProp.RF = CShort(PG.SelectionFont.Size)
        xProp.XC = "0"
        xProp.FV = "0"
        xProp.UP = "0"
        If PG.SelectionFont.Bold Then xProp.XC = "1"
        If PG.SelectionFont.Italic Then xProp.FV = "1"
        If PG.SelectionFont.Underline Then xProp.UP = "1"
        Return xProp
    End Function

    ''' <summary>
    ''' TXT is late-bound, so GetFontName and the other members are resolved only at run time. A
    ''' missing member throws then, not at compile time.
    ''' </summary>
    Public Function KS(ByVal TXT As Object, ByVal i As Object) As FontProperty
        Dim xProp As New FontProperty
        xProp.BM = QN(TXT.GetFontName(i, 1))
        ' The reported size is multiplied by 4. For example, 2.5 gives 10.
        xProp.RF = TXT.GetFontSize(i, 1) * 4
        xProp.XC = "0"
        xProp.FV = "0"
        xProp.UP = "0"
        ' Parameter 0 maps to bold, 1 to italic and 2 to underline.
        If TXT.GetParameterOnsubString(0, i, 1) = 1 Then xProp.XC = "1"
        If TXT.GetParameterOnsubString(1, i, 1) = 1 Then xProp.FV = "1"
        If TXT.GetParameterOnsubString(2, i, 1) = 1 Then xProp.UP = "1"
        Return xProp
    End Function

End Class
