Partial Public Class Application
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Rebuilds the text of the single selected text object in reading order and shows it in
    ''' TextEditor with per-character fonts and the paragraph alignment. It makes two passes: the
    ''' first builds the text and the second builds a matching list of font entries.
    ''' </summary>
    Private Sub SelectTextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectTextButton.Click
        ' With Resume Next a failing statement is skipped silently, so only the explicit
        ' Err.Number checks stop the method early.
        On Error Resume Next
        Err.Clear()
        Dim WB As Object
        WB = Catia.ActiveDocument
        If Err.Number <> 0 Then
            MessageBox.Show(LF("0xwbnFhFia0QWmXHyrf92Je5BRfJ9w+slIarKx4iCp8=", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim WS As Object
        WS = WB.Sheets.ActiveSheet
        If Err.Number <> 0 Then
            MessageBox.Show(LF("ksGhmWaPBSWtUV/lvDX2urqJgq8xBxNOqllok+n2vTiaBcbL96Hnrj7zpYQpTkxB", "MelveNor") & vbNewLine & LF("R71bup5u6t2rrNbXB9vNOs3FdyAXHR6GwhsaAd3Lwjdvjop1eISqdjdyZQfuVeX5", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim CT As Object
        CT = Catia.ActiveDocument.Selection

        ' Exactly one selected item is required; zero or several items show a message and stop.
        If CT.Count = 0 Then
            MessageBox.Show(LF("H4XaqxwYi+q0V0YJcZ3talgmRrGzernfXn3pPaowxkjfu/yHafB4a2T15ZnGhGgXCZrzB0Tk3nvLV9OW/ZFekw==", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf CT.Count > 1 Then
            MessageBox.Show(LF("WzUu0xwefcPIrhxMZF2ccBSN02wdKOVBz2g6fD3/L3g=", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The item's value must have the expected type name before its text is read.
        If TypeName(CT.Item2(1).Value) <> LF("fChJWE1UWY1na/Y9TWqd/Q==", "MelveNor") Then
            MessageBox.Show(LF("wyryf1CNJbzBAbPfWA7Ruay/zgYia9tiXghiInFEHCI=", "MelveNor") & vbNewLine & LF("H4XaqxwYi+q0V0YJcZ3takrn5QmQChJQ2xlhX0xKy55mfDZtKj32SE26CXHGIlFvjyQ6zcs9PXW0Rz9oOu1aQQ==", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim TB As Object
        TB = CT.Item2(1).Value
        Dim LX As String
        LX = TB.text
        Dim T9 As String = ""
        Dim C6 As String = ""
        Dim XA As String = ""
        Dim C3 As String = ""
        Dim S2 As String = ""
        Dim VY As String = ""
        Dim U3 As String = ""
        Dim JW As Short = 0
        Dim FB As Short = 0
        Dim AL As Short = 0
        ' FZ, C4 and AH are used from index 1; slot 0 stays empty, so every Reverse starts at 1
        ' and covers UBound elements.
        Dim FZ() As FontProperty
        ReDim FZ(0)
        Dim C4() As FontProperty
        ReDim C4(0)
        Dim AH(0) As FontProperty
        Dim JV As FontProperty
        JV = New FontProperty
        Dim RX As Integer
        Dim FE As Short
        Dim UF As Boolean
        ' Each line is handled separately and rejoined with vbLf, so line order is kept while
        ' characters within a line are reordered.
        Dim RU() As String = Split(LX, vbLf)
        Dim J1 As Integer
        For Each S2 In RU
            LX = S2
            FE = LX.Length
            For RX = 1 To FE
                ' Reads the line from its last character to its first; with FE = 5, RX = 1 reads
                ' position 5 and RX = 5 reads position 1.
                C6 = Mid(LX, FE - RX + 1, 1)
                XA = CodeOf(C6)
                If Not AnyFormCodes.Contains(XA) Then
                    If XA = "0020" Then
                        If C3 = "" Then
                            T9 &= C6
                        Else
                            UF = False
                            ' At the first character of the line there is no left neighbour, so
                            ' the space stays inside the open run.
                            If FE - RX = 0 Then
                                UF = False
                            Else
                                VY = Mid(LX, FE - RX, 1)
                                U3 = CodeOf(VY)
                                For J1 = 0 To AnyFormCodes.Length - 1
                                    If U3 = AnyFormCodes(J1) Then
                                        UF = True
                                        Exit For
                                    End If
                                Next
                            End If
                            If UF = True Then
                                T9 &= C3 & C6
                                C3 = ""
                            Else
                                ' Characters outside AnyFormCodes are prepended to C3, so once a run
                                ' is flushed it keeps its original left-to-right order inside the
                                ' reversed line.
                                C3 = C6 & C3
                            End If
                        End If
                    Else
                        C3 = C6 & C3
                    End If
                Else
                    If C3 <> "" Then
                        T9 &= C3
                        C3 = ""
                    End If
                    If Not FixedFormCodes.Contains(XA) And Not LigatureCodes.Contains(XA) Then
                        ' BaseLetterCodes is looked up at the index of XA in AnyFormCodes, so the
                        ' two arrays must stay parallel in length and order.
                        C6 = CharOf(BaseLetterCodes(Array.IndexOf(AnyFormCodes, XA)))
                        T9 &= C6
                    Else
                        If LigatureCodes.Contains(XA) Then
                            If XA = "FDF2" Then
                                ' This code expands to three characters; the second pass adds two
                                ' extra font entries for it.
                                T9 &= "لله"
                            Else
                                Select Case XA
                                    Case "FEF5"
                                        C6 = "آ"
                                    Case "FEF6"
                                        C6 = "آ"
                                    Case "FEF7"
                                        C6 = "أ"
                                    Case "FEF8"
                                        C6 = "أ"
                                    Case "FEF9"
                                        C6 = "إ"
                                    Case "FEFA"
                                        C6 = "إ"
                                    Case "FEFB"
                                        C6 = "ا"
                                    Case "FEFC"
                                        C6 = "ا"
                                End Select
                                ' Each of these codes expands to two characters, lam plus the alef
                                ' form.
                                T9 &= "ل" & C6
                            End If
                        Else
                            If FixedFormCodes.Contains(XA) Then
                                Select Case XA
                                    Case "E818"
                                        C6 = CharOf("064B")
                                    Case "FC5E"
                                        C6 = CharOf("064C")
                                    Case "FC5F"
                                        C6 = CharOf("064D")
                                    Case "FC60"
                                        C6 = CharOf("064E")
                                    Case "FC61"
                                        C6 = CharOf("064F")
                                    Case "FC62"
                                        C6 = CharOf("0650")
                                    Case "E82A"
                                        C6 = CharOf("E823")
                                    Case "E82B"
                                        C6 = CharOf("E824")
                                    Case "E82D"
                                        C6 = CharOf("E827")
                                    Case "E828"
                                        C6 = CharOf("E820")
                                    Case "E829"
                                        C6 = CharOf("E821")
                                    Case "E82C"
                                        C6 = CharOf("E826")
                                End Select
                                ' The 0651 code is written before the mapped mark, so each of
                                ' these codes also yields two characters.
                                T9 &= CharOf("0651") & C6
                            End If
                        End If
                    End If
                End If
            Next
            If C3 <> "" Then
                T9 &= C3
                C3 = ""
            End If
            T9 &= vbLf
        Next
        ' Removes the vbLf added after the last line; an empty text leaves a single vbLf, so the
        ' length is never zero here.
        T9 = Mid(T9, 1, T9.Length - 1)
        TextEditor.Text = T9
        ' Second pass: FZ must end up with one entry per character of TextEditor.Text, in the same
        ' order, because C4(RX) styles character RX - 1.
        LX = TB.Text
        FE = LX.Length
        For RX = 1 To FE
            C6 = Mid(LX, RX, 1)
            If C6 <> vbLf Then
                XA = CodeOf(C6)
                If Not AnyFormCodes.Contains(XA) Then
                    If XA = "0020" Then
                        If C3 = "" Then
                            T9 &= C6
                            ReDim Preserve FZ(UBound(FZ) + 1)
                            FZ(UBound(FZ)) = KS(TB, RX)
                        Else
                            If RX > 1 Then
                                UF = False
                                VY = Mid(LX, RX - 1, 1)
                                U3 = CodeOf(VY)
                                For J1 = 0 To AnyFormCodes.Length - 1
                                    If U3 = AnyFormCodes(J1) Then
                                        UF = True
                                        Exit For
                                    End If
                                Next
                                If UF = True Then
                                    T9 &= C3 & C6
                                    C3 = ""
                                    Array.Reverse(AH, 1, UBound(AH))
                                    For IX As Integer = 1 To UBound(AH)
                                        ReDim Preserve FZ(UBound(FZ) + 1)
                                        FZ(UBound(FZ)) = AH(IX)
                                    Next
                                    ReDim AH(0)
                                    ReDim Preserve FZ(UBound(FZ) + 1)
                                    FZ(UBound(FZ)) = KS(TB, RX)
                                Else
                                    C3 = C6 & C3
                                    ReDim Preserve AH(UBound(AH) + 1)
                                    ' A space with more of the run after it keeps its place, as in
                                    ' the first pass. A space that ends the run was written before
                                    ' the run there, so AH is shifted up by one and its entry goes
                                    ' in at AH(1), the front of the run.
                                    U3 = CodeOf(Mid(LX, RX + 1).TrimStart(" "c) & vbLf)
                                    If U3 = "000A" Or AnyFormCodes.Contains(U3) Then
                                        For IX As Integer = UBound(AH) To 1 Step -1
                                            AH(IX) = AH(IX - 1)
                                        Next
                                        AH(1) = KS(TB, RX)
                                    Else
                                        AH(UBound(AH)) = KS(TB, RX)
                                    End If
                                End If
                            End If
                        End If
                    Else
                        C3 = C6 & C3
                        ReDim Preserve AH(UBound(AH) + 1)
                        AH(UBound(AH)) = KS(TB, RX)
                    End If
                Else
                    If C3 <> "" Then
                        T9 &= C3
                        C3 = ""
                        Array.Reverse(AH, 1, UBound(AH))
                        For IX As Integer = 1 To UBound(AH)
                            ReDim Preserve FZ(UBound(FZ) + 1)
                            FZ(UBound(FZ)) = AH(IX)
                        Next
                        ReDim AH(0)
                    End If
                    ' The entry just added is copied once for every extra character the first pass
                    ' produced for this code (one extra here, two for FDF2), so the counts stay
                    ' equal.
                    ReDim Preserve FZ(UBound(FZ) + 1)
                    FZ(UBound(FZ)) = KS(TB, RX)
                    If FixedFormCodes.Contains(XA) Then
                        If XA = "E818" Or XA = "FC5E" Or XA = "FC5F" Or XA = "FC60" Or XA = "FC61" Or XA = "FC62" Or XA = "E82A" Or XA = "E82B" Or XA = "E82D" Or XA = "E828" Or XA = "E829" Or XA = "E82C" Then
                            ReDim Preserve FZ(UBound(FZ) + 1)
                            FZ(UBound(FZ)) = FZ(UBound(FZ) - 1)
                        End If
                    End If
                    If LigatureCodes.Contains(XA) Then
                        If XA = "FDF2" Then
                            ReDim Preserve FZ(UBound(FZ) + 1)
                            FZ(UBound(FZ)) = FZ(UBound(FZ) - 1)
                            ReDim Preserve FZ(UBound(FZ) + 1)
                            FZ(UBound(FZ)) = FZ(UBound(FZ) - 1)
                        End If
                        If XA = "FEF5" Or XA = "FEF6" Or XA = "FEF7" Or XA = "FEF8" Or XA = "FEF9" Or XA = "FEFA" Or XA = "FEFB" Or XA = "FEFC" Then
                            ReDim Preserve FZ(UBound(FZ) + 1)
                            FZ(UBound(FZ)) = FZ(UBound(FZ) - 1)
                        End If
                    End If
                End If
            Else
                If C3 <> "" Then
                    T9 &= C3
                    C3 = ""
                    Array.Reverse(AH, 1, UBound(AH))
                    For IX As Integer = 1 To UBound(AH)
                        ReDim Preserve FZ(UBound(FZ) + 1)
                        FZ(UBound(FZ)) = AH(IX)
                    Next
                    ReDim AH(0)
                End If
                ' Reversing the whole line's entries matches the right-to-left reading of the
                ' first pass. Runs were reversed before being added to FZ, so they come back in
                ' their original order.
                Array.Reverse(FZ, 1, UBound(FZ))
                For IX As Integer = 1 To UBound(FZ)
                    ReDim Preserve C4(UBound(C4) + 1)
                    C4(UBound(C4)) = FZ(IX)
                Next
                ReDim FZ(0)
                ' Leaves an empty slot for the vbLf, so later indices still line up with TextEditor
                ' characters.
                ReDim Preserve C4(UBound(C4) + 1)
            End If
        Next
        If C3 <> "" Then
            T9 &= C3
            C3 = ""
            Array.Reverse(AH, 1, UBound(AH))
            For IX As Integer = 1 To UBound(AH)
                ReDim Preserve FZ(UBound(FZ) + 1)
                FZ(UBound(FZ)) = AH(IX)
            Next
            ReDim AH(0)
        End If
        Array.Reverse(FZ, 1, UBound(FZ))
        For IX As Integer = 1 To UBound(FZ)
            ReDim Preserve C4(UBound(C4) + 1)
            C4(UBound(C4)) = FZ(IX)
        Next
        ' Resets the base font but keeps the current size.
        TextEditor.Font = New System.Drawing.Font("Microsoft Sans Serif", TextEditor.SelectionFont.Size)
        For RX = 1 To UBound(C4)
            TextEditor.SelectionStart = RX - 1
            TextEditor.SelectionLength = 1
            ' The newline's empty slot in C4 is never read.
            If TextEditor.SelectedText <> vbLf Then

                ' Starts as Regular (0); each flag is toggled at most once, so Xor acts as Or.
                Dim FG As FontStyle = Nothing
                ' The flags are compared as the string "1".
                If C4(RX).XC = "1" Then
                    FG = FG Xor FontStyle.Bold
                End If
                If C4(RX).FV = "1" Then
                    FG = FG Xor FontStyle.Italic
                End If
                If C4(RX).UP = "1" Then
                    FG = FG Xor FontStyle.Underline
                End If

                Dim RP As System.Drawing.Font
                RP = New System.Drawing.Font(C4(RX).BM, C4(RX).RF, FG)
                TextEditor.SelectionFont = RP
            End If
        Next
        Dim GSC As Object
        GSC = TB.GetParameterOnSubString(13, 1, 1)
        TextEditor.SelectAll()
        ' Only 0, 1 and 2 map to an alignment; any other value leaves the alignment unchanged.
        If GSC = 0 Then
            TextEditor.SelectionAlignment = HorizontalAlignment.Left
        ElseIf GSC = 1 Then
            TextEditor.SelectionAlignment = HorizontalAlignment.Center
        ElseIf GSC = 2 Then
            TextEditor.SelectionAlignment = HorizontalAlignment.Right
        End If
        ' Leaves the caret at the end with nothing selected.
        TextEditor.SelectionStart = TextEditor.Text.Length
        TextEditor.SelectionLength = 0
        ' Drops the object references once the work is done.
        WB = Nothing
        WS = Nothing
        CT = Nothing
        TB = Nothing
    End Sub
End Class
