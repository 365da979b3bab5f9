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
        Dim Doc = Catia.ActiveDocument
        If Err.Number <> 0 Then
            MessageBox.Show(LF("0xwbnFhFia0QWmXHyrf92Je5BRfJ9w+slIarKx4iCp8=", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim OrgSheet = Doc.Sheets.ActiveSheet
        If Err.Number <> 0 Then
            MessageBox.Show(LF("ksGhmWaPBSWtUV/lvDX2urqJgq8xBxNOqllok+n2vTiaBcbL96Hnrj7zpYQpTkxB", "MelveNor") & vbCrLf & LF("R71bup5u6t2rrNbXB9vNOs3FdyAXHR6GwhsaAd3Lwjdvjop1eISqdjdyZQfuVeX5", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim SP1 = Catia.ActiveDocument.Selection
        ' The result is written to exactly one selected element, and its type name must match the
        ' expected one.
        If SP1.Count = 0 Then
            MessageBox.Show(LF("H4XaqxwYi+q0V0YJcZ3talgmRrGzernfXn3pPaowxkjfu/yHafB4a2T15ZnGhGgXCZrzB0Tk3nvLV9OW/ZFekw==", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf SP1.Count > 1 Then
            MessageBox.Show(LF("WzUu0xwefcPIrhxMZF2ccBSN02wdKOVBz2g6fD3/L3g=", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf TypeName(SP1.Item2(1).Value) <> LF("fChJWE1UWY1na/Y9TWqd/Q==", "MelveNor") Then
            MessageBox.Show(LF("wyryf1CNJbzBAbPfWA7Ruay/zgYia9tiXghiInFEHCI=", "MelveNor") & vbCrLf & LF("H4XaqxwYi+q0V0YJcZ3takrn5QmQChJQ2xlhX0xKy55mfDZtKj32SE26CXHGIlFvjyQ6zcs9PXW0Rz9oOu1aQQ==", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Selectline As String = ""
        Dim Writing As String = ""
        Dim CaractereString As String = ""
        Dim CaractereNextIsorlateBeforCar As String = ""
        Dim CaractererAhed As String = ""
        Dim CaractererAhedOrgBin As String = ""
        Dim CaractereOrg As Object
        Dim mmm1 As Short = 0
        Dim mPerv As Short = 0
        Dim mPNext As Short = 0
        Dim FontCol(0) As FontProperty
        Dim FontColOrg(0) As FontProperty
        Dim Iteration As Short = 0
        ' Each line is read from its last character to its first and appended in that order, so
        ' Writing holds the line reversed. Characters outside LetterCodes are gathered into
        ' CaractereNextIsorlateBeforCar and flushed as one block, so a run such as digits keeps
        ' its original left-to-right order.
        For Each Selectline0 As String In TextEditor.Lines
            Selectline = Selectline0
            Dim Selectline0Length As Short = Selectline0.Length
            ' n is an index into the whole box text, and Iteration is where this line starts. For
            ' lines "ab" and "cde", the first line covers 1 down to 0 and the second covers 5 down
            ' to 3. Because n is Short, the text must stay under 32768 characters.
            For n As Short = Iteration + Selectline0Length - 1 To Iteration Step -1
                ' Each character is selected so the font properties stored with it can be read.
                ' This leaves the box's selection on one character, and the alignment read later
                ' depends on where that is.
                TextEditor.SelectionStart = n
                TextEditor.SelectionLength = 1
                CaractereString = TextEditor.SelectedText
                CaractereOrg = CodeOf(CaractereString)
                If Not LetterCodes.Contains(CaractereOrg) Then
                    If CaractereOrg = "0020" Then
                        ' A space with nothing pending is emitted directly. While a run is pending,
                        ' a space joins the run unless the character before it is in LetterCodes, so
                        ' a space between two outside characters keeps the run together.
                        If CaractereNextIsorlateBeforCar = "" Then
                            Writing = Writing & CaractereString
                            ReDim Preserve FontCol(UBound(FontCol) + 1)
                            FontCol(UBound(FontCol)) = DP()
                        Else
                            If n > Iteration Then
                                ' Mid is 1-based, so position n - Iteration gives the character
                                ' just before n in the line. When n - Iteration is 3, this returns
                                ' the character at 0-based index 2.
                                CaractererAhed = Mid(Selectline, n - Iteration, 1)
                                CaractererAhedOrgBin = CodeOf(CaractererAhed)
                                If LetterCodes.Contains(CaractererAhedOrgBin) Then
                                    Writing = Writing & CaractereNextIsorlateBeforCar & CaractereString
                                    CaractereNextIsorlateBeforCar = ""
                                    ' Slot 0 of FontColOrg and FontCol is a placeholder, so
                                    ' reversing and copying start at 1.
                                    Array.Reverse(FontColOrg, 1, UBound(FontColOrg))
                                    For Nf As Integer = 1 To UBound(FontColOrg)
                                        ReDim Preserve FontCol(UBound(FontCol) + 1)
                                        FontCol(UBound(FontCol)) = FontColOrg(Nf)
                                    Next
                                    ReDim FontColOrg(0)
                                    ReDim Preserve FontCol(UBound(FontCol) + 1)
                                    FontCol(UBound(FontCol)) = DP()
                                Else
                                    ' The character is prepended because the scan moves backwards,
                                    ' which keeps the run in reading order. Its font is added to
                                    ' FontColOrg in scan order and reversed on flush.
                                    CaractereNextIsorlateBeforCar = CaractereString & CaractereNextIsorlateBeforCar
                                    ReDim Preserve FontColOrg(UBound(FontColOrg) + 1)
                                    FontColOrg(UBound(FontColOrg)) = DP()
                                End If
                            Else
                                CaractereNextIsorlateBeforCar = CaractereString & CaractereNextIsorlateBeforCar
                                ReDim Preserve FontColOrg(UBound(FontColOrg) + 1)
                                FontColOrg(UBound(FontColOrg)) = DP()
                            End If
                        End If
                    Else
                        CaractereNextIsorlateBeforCar = CaractereString & CaractereNextIsorlateBeforCar
                        ReDim Preserve FontColOrg(UBound(FontColOrg) + 1)
                        FontColOrg(UBound(FontColOrg)) = DP()
                    End If
                Else
                    If Not FixedFormCodes.Contains(CaractereOrg) Then
                        ' The first character of a line has no predecessor, so mPerv is forced to
                        ' 0. The last has no successor, so mPNext is forced to 0. A one-character
                        ' line matches the first case and is left unshaped, because the length
                        ' check fails.
                        Select Case n
                            Case Iteration
                                If Selectline0Length > 1 Then
                                    mPerv = 0
                                    ' The position passed to JoinsNeighbour is 1-based within the
                                    ' line.
                                    mPNext = JoinsNeighbour(Selectline, n - Iteration + 1, "Next")
                                    mmm1 = LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).DualJoining
                                    If mmm1 = 0 Then CaractereString = CharOf(LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).Isolated)
                                    If mmm1 = 1 Then
                                        If mPNext = 1 Then
                                            CaractereString = CharOf(LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).Initial)
                                        Else
                                            CaractereString = CharOf(LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).Isolated)
                                        End If
                                    End If
                                End If
                            Case Iteration + Selectline0Length - 1
                                If Selectline0Length > 1 Then
                                    mPerv = JoinsNeighbour(Selectline, n - Iteration + 1, "Perv")
                                    mPNext = 0
                                    mmm1 = LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).DualJoining
                                    If mPerv = 0 Then
                                        If mmm1 = 0 Then CaractereString = CharOf(LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).Isolated)
                                        If mmm1 = 1 Then
                                            If mPNext = 1 Then
                                                CaractereString = CharOf(LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).Initial)
                                            Else
                                                CaractereString = CharOf(LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).Isolated)
                                            End If
                                        End If
                                    End If
                                    If mPerv = 1 Then
                                        If mmm1 = 0 Then CaractereString = CharOf(LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).Final)
                                        If mmm1 = 1 Then
                                            If mPNext = 1 Then
                                                CaractereString = CharOf(LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).Medial)
                                            Else
                                                CaractereString = CharOf(LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).Final)
                                            End If
                                        End If
                                    End If
                                End If
                            Case Else
                                mPerv = JoinsNeighbour(Selectline, n - Iteration + 1, "Perv")
                                mPNext = JoinsNeighbour(Selectline, n - Iteration + 1, "Next")
                                mmm1 = LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).DualJoining
                                ' Field choice: Isolated when neither side counts, Initial when only
                                ' the next side counts and DualJoining is 1, Final when the previous
                                ' side counts, and Medial when both count and DualJoining is 1. With
                                ' DualJoining 0 the next side is ignored.
                                If mPerv = 0 Then
                                    If mmm1 = 0 Then CaractereString = CharOf(LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).Isolated)
                                    If mmm1 = 1 Then
                                        If mPNext = 1 Then
                                            CaractereString = CharOf(LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).Initial)
                                        Else
                                            CaractereString = CharOf(LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).Isolated)
                                        End If
                                    End If
                                End If
                                If mPerv = 1 Then
                                    If mmm1 = 0 Then CaractereString = CharOf(LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).Final)
                                    If mmm1 = 1 Then
                                        If mPNext = 1 Then
                                            CaractereString = CharOf(LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).Medial)
                                        Else
                                            CaractereString = CharOf(LetterForms(Array.IndexOf(LetterCodes, CaractereOrg)).Final)
                                        End If
                                    End If
                                End If
                        End Select
                    Else
                        ' Only these marks can merge with a preceding shadda. Other FixedFormCodes
                        ' members are passed through unchanged.
                        If CaractereOrg = "064B" Or CaractereOrg = "064C" Or CaractereOrg = "064D" Or CaractereOrg = "064E" Or CaractereOrg = "064F" Or CaractereOrg = "0650" Or CaractereOrg = "E823" Or CaractereOrg = "E824" Or CaractereOrg = "E827" Or CaractereOrg = "E820" Or CaractereOrg = "E821" Or CaractereOrg = "E826" Then
                            If n > Iteration Then
                                CaractererAhed = Mid(Selectline, n - Iteration, 1)
                                CaractererAhedOrgBin = CodeOf(CaractererAhed)
                                If CaractererAhedOrgBin = "0651" Then
                                    Select Case CaractereOrg
                                        Case "064B"
                                            CaractereString = CharOf("E818")
                                            ' Lowering the loop variable makes the next pass skip
                                            ' the shadda (U+0651) just merged into this mark, so
                                            ' it is not output a second time.
                                            n = n - 1
                                        Case "064C"
                                            CaractereString = CharOf("FC5E")
                                            n = n - 1
                                        Case "064D"
                                            CaractereString = CharOf("FC5F")
                                            n = n - 1
                                        Case "064E"
                                            CaractereString = CharOf("FC60")
                                            n = n - 1
                                        Case "064F"
                                            CaractereString = CharOf("FC61")
                                            n = n - 1
                                        Case "0650"
                                            CaractereString = CharOf("FC62")
                                            n = n - 1
                                        Case "E823"
                                            CaractereString = CharOf("E82A")
                                            n = n - 1
                                        Case "E824"
                                            CaractereString = CharOf("E82B")
                                            n = n - 1
                                        Case "E827"
                                            CaractereString = CharOf("E82D")
                                            n = n - 1
                                        Case "E820"
                                            CaractereString = CharOf("E828")
                                            n = n - 1
                                        Case "E821"
                                            CaractereString = CharOf("E829")
                                            n = n - 1
                                        Case "E826"
                                            CaractereString = CharOf("E82C")
                                            n = n - 1
                                    End Select
                                End If
                            End If
                        End If
                    End If
                    ' The code is taken again from the shaped string, so the ligature checks below
                    ' see the contextual form, not the typed character.
                    CaractereOrg = CodeOf(CaractereString)
                    ' A final alef form preceded by lam becomes one lam-alef ligature. The
                    ' isolated or final form is picked by the lam's own left neighbour, and n is
                    ' lowered so the lam is skipped.
                    If CaractereOrg = "FE82" Or CaractereOrg = "FE84" Or CaractereOrg = "FE88" Or CaractereOrg = "FE8E" Then
                        If n > Iteration Then
                            CaractererAhed = Mid(Selectline, n - Iteration, 1)
                            CaractererAhedOrgBin = CodeOf(CaractererAhed)
                            If CaractererAhedOrgBin = "0644" Or CaractererAhedOrgBin = "FEDD" Then
                                Select Case CaractereOrg
                                    Case "FE82"
                                        If JoinsNeighbour(Selectline, n - Iteration, "Perv") = 0 Then
                                            CaractereString = CharOf("FEF5")
                                        Else
                                            CaractereString = CharOf("FEF6")
                                        End If
                                        n = n - 1
                                    Case "FE84"
                                        If JoinsNeighbour(Selectline, n - Iteration, "Perv") = 0 Then
                                            CaractereString = CharOf("FEF7")
                                        Else
                                            CaractereString = CharOf("FEF8")
                                        End If
                                        n = n - 1
                                    Case "FE88"
                                        If JoinsNeighbour(Selectline, n - Iteration, "Perv") = 0 Then
                                            CaractereString = CharOf("FEF9")
                                        Else
                                            CaractereString = CharOf("FEFA")
                                        End If
                                        n = n - 1
                                    Case "FE8E"
                                        If JoinsNeighbour(Selectline, n - Iteration, "Perv") = 0 Then
                                            CaractereString = CharOf("FEFB")
                                        Else
                                            CaractereString = CharOf("FEFC")
                                        End If
                                        n = n - 1
                                End Select
                            End If
                        End If
                    End If
                    CaractereOrg = CodeOf(CaractereString)
                    ' A final heh preceded by two lams becomes the single ligature U+FDF2. Both
                    ' lams are consumed, so n is lowered by 2.
                    If CaractereOrg = "FEEA" Then
                        If n > Iteration Then
                            CaractererAhed = Mid(Selectline, n - Iteration, 1)
                            CaractererAhedOrgBin = CodeOf(CaractererAhed)
                            If CaractererAhedOrgBin = "0644" Or CaractererAhedOrgBin = "FEDD" Then
                                If n - 1 > Iteration Then
                                    CaractererAhed = Mid(Selectline, n - Iteration - 1, 1)
                                    CaractererAhedOrgBin = CodeOf(CaractererAhed)
                                    If CaractererAhedOrgBin = "0644" Or CaractererAhedOrgBin = "FEDD" Then
                                        If JoinsNeighbour(Selectline, n - Iteration - 1, "Perv") = 0 Then
                                            CaractereString = CharOf("FDF2")
                                            n = n - 2
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    If CaractereNextIsorlateBeforCar = "" Then
                        Writing = Writing & CaractereString
                        ReDim Preserve FontCol(UBound(FontCol) + 1)
                        FontCol(UBound(FontCol)) = DP()
                    Else
                        Writing = Writing & CaractereNextIsorlateBeforCar & CaractereString
                        CaractereNextIsorlateBeforCar = ""
                        Array.Reverse(FontColOrg, 1, UBound(FontColOrg))
                        For Nf As Integer = 1 To UBound(FontColOrg)
                            ReDim Preserve FontCol(UBound(FontCol) + 1)
                            FontCol(UBound(FontCol)) = FontColOrg(Nf)
                        Next
                        ReDim FontColOrg(0)
                        ReDim Preserve FontCol(UBound(FontCol) + 1)
                        FontCol(UBound(FontCol)) = DP()
                    End If
                End If
            Next
            ' This flushes a run still pending at the start of the line, where no LetterCodes
            ' character closed it.
            If CaractereNextIsorlateBeforCar <> "" Then
                Writing = Writing & CaractereNextIsorlateBeforCar
                CaractereNextIsorlateBeforCar = ""
                Array.Reverse(FontColOrg, 1, UBound(FontColOrg))
                For Nf As Integer = 1 To UBound(FontColOrg)
                    ReDim Preserve FontCol(UBound(FontCol) + 1)
                    FontCol(UBound(FontCol)) = FontColOrg(Nf)
                Next
                ReDim FontColOrg(0)
            End If
            Writing = Writing & vbLf
            ' The +1 steps over the single line feed that separates lines in TextEditor.Text,
            ' keeping Iteration in step with SelectionStart.
            Iteration = Iteration + Selectline0Length + 1
            ReDim Preserve FontCol(UBound(FontCol) + 1)
            ' The line feed slot takes the font of the character before it. When the line added
            ' nothing, the slot stays empty.
            If UBound(FontCol) > 1 Then FontCol(UBound(FontCol)) = FontCol(UBound(FontCol) - 1)
        Next
        ' This removes the line feed added after the last line.
        Writing = Mid(Writing, 1, Writing.Length - 1)
        Dim ValueToPass2(2) As Object
        ValueToPass2(0) = Writing
        ' FontColFinal keeps slot 0 and drops the last slot, which was added for the line feed
        ' removed above.
        Dim FontColFinal(UBound(FontCol) - 1) As Object
        For Nf As Short = 0 To UBound(FontCol) - 1
            FontColFinal(Nf) = FontCol(Nf)
        Next
        ValueToPass2(1) = FontColFinal
        ' Only the alignment at the current selection is read, and the whole text is sent with
        ' that one value.
        If TextEditor.SelectionAlignment = HorizontalAlignment.Left Then
            ValueToPass2(2) = "Left"
        End If
        If TextEditor.SelectionAlignment = HorizontalAlignment.Center Then
            ValueToPass2(2) = "Center"
        End If
        If TextEditor.SelectionAlignment = HorizontalAlignment.Right Then
            ValueToPass2(2) = "Right"
        End If
        ' ExecuteScript receives a single argument holding the array of text, fonts and alignment.
        Dim ValueToPass(0) As Object
        ValueToPass(0) = ValueToPass2
        ' A failed step leaves Err set, and the script is not run on its partial data. This is
        ' tested before LF, whose own caught failure would clear Err.
        If Err.Number <> 0 Then
            MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim Runprogram = Catia.SystemService
        Dim macro_path As String = LF("hmp878SiYoLNNSTdARq4Vg==", "MelveNor")
        Dim macro_name As String = LF("g6yzJ3xagZZrCGXJ3FKfmw==", "MelveNor")
        Runprogram.ExecuteScript(ScriptLibrary, catScriptLibraryTypeDirectory, macro_path, macro_name, ValueToPass)
        ' Resume Next kept going past any failed step, so Err still holds the failure.
        If Err.Number <> 0 Then
            MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        MessageBox.Show(LF("utPjnEv8j3NyojZeZ+W2bg==", "MelveNor"), LF("utPjnEv8j3NyojZeZ+W2bg==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' These lines release the references to the application objects.
        Doc = Nothing
        OrgSheet = Nothing
        SP1 = Nothing
    End Sub

End Class
