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
        Dim DYDoc As Object = Catia.ActiveDocument

        If Err.Number <> 0 Then
            MessageBox.Show(LF("0xwbnFhFia0QWmXHyrf92Je5BRfJ9w+slIarKx4iCp8=", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim SH = DYDoc.Sheets.ActiveSheet
        ' Err was 0 after the previous check, so a nonzero value here comes from the ActiveSheet
        ' access.
        If Err.Number <> 0 Then
            MessageBox.Show(LF("ksGhmWaPBSWtUV/lvDX2urqJgq8xBxNOqllok+n2vTiaBcbL96Hnrj7zpYQpTkxB", "MelveNor") & vbCrLf & _
                            LF("R71bup5u6t2rrNbXB9vNOs3FdyAXHR6GwhsaAd3Lwjdvjop1eISqdjdyZQfuVeX5", "MelveNor"), LF("tAu/QLbkLzKFTLhc2iqraQ==", "MelveNor"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim DAT = ""
        Dim HRF = ""
        Dim SM
        Dim U1Store = ""
        Dim BIS = ""
        Dim UnShaped = ""
        Dim Shaped = ""
        Dim GHRF1 = ""
        Dim PHRF1 = ""

        Dim GHRF As Short = 0
        Dim PER As Short = 0
        Dim NXT As Short = 0
        Dim LTR As Short

        Dim FPSFR(0) As FontProperty
        Dim FPSFS(0) As FontProperty

        Dim i As Short
        Dim HC As Short = 0

        Dim asArray() As String = TextEditor.Lines()
        For Each n As String In asArray
            DAT = n

            LTR = n.Length

            ' Walks each line from its last character to its first, so PHRF1 is built in reverse
            ' logical order. HC is the offset of the line's first character in TextEditor's text.
            For LTR1 As Short = HC + LTR - 1 To HC Step -1
                ' Each character is selected before DP() is called, so every font entry added to
                ' FPSFR or FPSFS belongs to the character selected at that moment.
                TextEditor.SelectionStart = LTR1
                TextEditor.SelectionLength = 1
                HRF = TextEditor.SelectedText
                SM = CodeOf(HRF)

                If Not LetterCodes.Contains(SM) Then

                    If SM = "0020" Then

                        If U1Store = "" Then
                            PHRF1 = PHRF1 & HRF

                            ReDim Preserve FPSFR(UBound(FPSFR) + 1)
                            FPSFR(UBound(FPSFR)) = DP()
                        Else

                            ' Mid is 1-based, so Mid(n, LTR1 - HC, 1) is the character just before
                            ' LTR1 in logical order. The check keeps that position inside the
                            ' line.
                            If LTR1 > HC Then
                                BIS = Mid(n, LTR1 - HC, 1)
                                UnShaped = CodeOf(BIS)

                                ' A space next to a joining letter ends the buffered run. A space
                                ' inside a run stays with it.
                                If LetterCodes.Contains(UnShaped) = True Then
                                    ' bis hroof düroost gharar nadarand aser bein eeno bez ba fasele bashand bayad be ham nadanand

                                    PHRF1 = PHRF1 & U1Store & HRF
                                    U1Store = ""

                                    'تاحدودی باید چاک زده شود تا این ایتم نخست که ضحیم بوده ازجایش حرکت کند
                                    Array.Reverse(FPSFS, 1, UBound(FPSFS))
                                    For idx As Integer = 1 To UBound(FPSFS)
                                        ReDim Preserve FPSFR(UBound(FPSFR) + 1)
                                        FPSFR(UBound(FPSFR)) = FPSFS(idx)
                                    Next
                                    ReDim FPSFS(0)

                                    ReDim Preserve FPSFR(UBound(FPSFR) + 1)
                                    FPSFR(UBound(FPSFR)) = DP()
                                Else
                                    ' Runs of characters outside LetterCodes are buffered by
                                    ' prepending, which keeps them in logical left-to-right order
                                    ' inside the reversed output. Scanning "12" backwards gives "2",
                                    ' then "12".
                                    U1Store = HRF & U1Store

                                    ReDim Preserve FPSFS(UBound(FPSFS) + 1)
                                    FPSFS(UBound(FPSFS)) = DP()
                                End If
                            Else
                                U1Store = HRF & U1Store

                                ReDim Preserve FPSFS(UBound(FPSFS) + 1)
                                FPSFS(UBound(FPSFS)) = DP()
                            End If

                        End If

                    Else
                        U1Store = HRF & U1Store

                        ReDim Preserve FPSFS(UBound(FPSFS) + 1)
                        FPSFS(UBound(FPSFS)) = DP()
                    End If

                Else

                    If Not FixedFormCodes.Contains(SM) Then
                        ' With DualJoining = 0 only Isolated (no joining previous) or Final (joining
                        ' previous) is used. With DualJoining = 1, PER and NXT pick Isolated
                        ' (neither), Final (previous only), Initial (next only) or Medial (both).
                        ' LetterForms is read at SM's index in LetterCodes, so both tables must keep
                        ' the same order.
                        Select Case LTR1
                            Case HC
                                ' A one-character line matches this first Case and keeps its
                                ' unshaped character.
                                If LTR > 1 Then
                                    PER = 0
                                    NXT = JoinsNeighbour(DAT, LTR1 - HC + 1, "Next")

                                    ' Conditions for code to check is it Zi or Yku.
                                    GHRF = LetterForms(Array.IndexOf(LetterCodes, SM)).DualJoining
                                    '=============================================
                                    If GHRF = 0 Then HRF = CharOf(LetterForms(Array.IndexOf(LetterCodes, SM)).Isolated)

                                    If GHRF = 1 Then
                                        If NXT = 1 Then
                                            HRF = CharOf(LetterForms(Array.IndexOf(LetterCodes, SM)).Initial)
                                        Else
                                            HRF = CharOf(LetterForms(Array.IndexOf(LetterCodes, SM)).Isolated)
                                        End If
                                    End If
                                End If

                            ' The last character has no next neighbour, so NXT is forced to 0.
                            Case HC + LTR - 1
                                If LTR > 1 Then
                                    PER = JoinsNeighbour(DAT, LTR1 - HC + 1, "Perv")
                                    NXT = 0
                                    GHRF = LetterForms(Array.IndexOf(LetterCodes, SM)).DualJoining

                                    If PER = 0 Then
                                        If GHRF = 0 Then HRF = CharOf(LetterForms(Array.IndexOf(LetterCodes, SM)).Isolated)

                                        If GHRF = 1 Then
                                            If NXT = 1 Then
                                                HRF = CharOf(LetterForms(Array.IndexOf(LetterCodes, SM)).Initial)
                                            Else
                                                HRF = CharOf(LetterForms(Array.IndexOf(LetterCodes, SM)).Isolated)
                                            End If
                                        End If
                                    End If

                                    If PER = 1 Then
                                        If GHRF = 0 Then HRF = CharOf(LetterForms(Array.IndexOf(LetterCodes, SM)).Final)
                                        If GHRF = 1 Then
                                            If NXT = 1 Then
                                                HRF = CharOf(LetterForms(Array.IndexOf(LetterCodes, SM)).Medial)
                                            Else
                                                HRF = CharOf(LetterForms(Array.IndexOf(LetterCodes, SM)).Final)
                                            End If
                                        End If
                                    End If
                                End If

                            Case Else
                                PER = JoinsNeighbour(DAT, LTR1 - HC + 1, "Perv")
                                NXT = JoinsNeighbour(DAT, LTR1 - HC + 1, "Next")
                                ' Conditions for code to check is it Zi or Yku.
                                GHRF = LetterForms(Array.IndexOf(LetterCodes, SM)).DualJoining
                                If PER = 0 Then
                                    If GHRF = 0 Then HRF = CharOf(LetterForms(Array.IndexOf(LetterCodes, SM)).Isolated)

                                    If GHRF = 1 Then
                                        If NXT = 1 Then
                                            HRF = CharOf(LetterForms(Array.IndexOf(LetterCodes, SM)).Initial)
                                        Else
                                            HRF = CharOf(LetterForms(Array.IndexOf(LetterCodes, SM)).Isolated)
                                        End If
                                    End If
                                End If

                                If PER = 1 Then
                                    If GHRF = 0 Then HRF = CharOf(LetterForms(Array.IndexOf(LetterCodes, SM)).Final)

                                    If GHRF = 1 Then
                                        If NXT = 1 Then
                                            HRF = CharOf(LetterForms(Array.IndexOf(LetterCodes, SM)).Medial)
                                        Else
                                            HRF = CharOf(LetterForms(Array.IndexOf(LetterCodes, SM)).Final)
                                        End If
                                    End If
                                End If
                        End Select

                    Else
                        If SM = "064B" Or SM = "064C" Or SM = "064D" Or
                      SM = "064E" Or SM = "064F" Or SM = "0650" Or
                      SM = "E823" Or SM = "E824" Or SM = "E827" Or
                        SM = "E820" Or SM = "E821" Or SM = "E826" Then

                            If LTR1 > HC Then

                                BIS = Mid(n, LTR1 - HC, 1)
                                UnShaped = CodeOf(BIS)

                                ' A mark directly after shadda (0651) becomes one combined glyph.
                                ' LTR1 is lowered so the next step skips the shadda already used.
                                If UnShaped = "0651" Then

                                    Select Case SM
                                        Case "064B" 'فتحتین
                                            HRF = CharOf("E818")
                                            LTR1 = LTR1 - 1
                                        Case "064C" 'ضمتین
                                            HRF = CharOf("FC5E")
                                            LTR1 = LTR1 - 1
                                        Case "064D" 'کسرتین
                                            HRF = CharOf("FC5F")
                                            LTR1 = LTR1 - 1
                                        Case "064E" 'فتحه
                                            HRF = CharOf("FC60")
                                            LTR1 = LTR1 - 1
                                        Case "064F" 'ضمه
                                            HRF = CharOf("FC61")
                                            LTR1 = LTR1 - 1
                                        Case "0650" 'کسره
                                            HRF = CharOf("FC62")
                                            LTR1 = LTR1 - 1

                                        Case "E823" 'فتحتین بلند
                                            HRF = CharOf("E82A")
                                            LTR1 = LTR1 - 1
                                        Case "E824" 'ضمتین بلند 
                                            HRF = CharOf("E82B")
                                            LTR1 = LTR1 - 1
                                        Case "E827" 'کسرتین بلند 
                                            HRF = CharOf("E82D")
                                            LTR1 = LTR1 - 1
                                        Case "E820" 'فتحه بلند
                                            HRF = CharOf("E828")
                                            LTR1 = LTR1 - 1
                                        Case "E821" 'ضمه بلند
                                            HRF = CharOf("E829")
                                            LTR1 = LTR1 - 1
                                        Case "E826" 'کسره بلند
                                            HRF = CharOf("E82C")
                                            LTR1 = LTR1 - 1
                                    End Select

                                End If
                            End If

                        End If
                    End If

                    'Lam Aleft Checker
                    SM = CodeOf(HRF)

                    ' Lam followed by one of these alef final forms becomes a single lam-alef glyph.
                    ' JoinsNeighbour at the lam's position picks the isolated or final ligature, and
                    ' LTR1 is lowered to skip the lam.
                    If SM = "FE82" Or SM = "FE84" Or SM = "FE88" Or SM = "FE8E" Then
                        If LTR1 > HC Then

                            BIS = Mid(n, LTR1 - HC, 1)
                            UnShaped = CodeOf(BIS)

                            If UnShaped = "0644" Or UnShaped = "FEDD" Then
                                Select Case SM
                                    Case "FE82"
                                        If JoinsNeighbour(DAT, LTR1 - HC, "Perv") = 0 Then
                                            HRF = CharOf("FEF5")
                                        Else
                                            HRF = CharOf("FEF6")
                                        End If
                                        LTR1 = LTR1 - 1
                                    Case "FE84"
                                        If JoinsNeighbour(DAT, LTR1 - HC, "Perv") = 0 Then
                                            HRF = CharOf("FEF7")
                                        Else
                                            HRF = CharOf("FEF8")
                                        End If
                                        LTR1 = LTR1 - 1
                                    Case "FE88"
                                        If JoinsNeighbour(DAT, LTR1 - HC, "Perv") = 0 Then
                                            HRF = CharOf("FEF9")
                                        Else
                                            HRF = CharOf("FEFA")
                                        End If
                                        LTR1 = LTR1 - 1
                                    Case "FE8E"
                                        If JoinsNeighbour(DAT, LTR1 - HC, "Perv") = 0 Then
                                            HRF = CharOf("FEFB")
                                        Else
                                            HRF = CharOf("FEFC")
                                        End If
                                        LTR1 = LTR1 - 1

                                End Select
                            End If

                        End If
                    End If

                    SM = CodeOf(HRF)
                    ' Final heh after two lams becomes FDF2 only when the farther lam has no
                    ' joining predecessor. LTR1 drops by 2 to skip both lams, and the LTR1 - 1 >
                    ' HC test keeps the second lookback inside the line.
                    If SM = "FEEA" Then
                        If LTR1 > HC Then

                            BIS = Mid(n, LTR1 - HC, 1)
                            UnShaped = CodeOf(BIS)

                            If UnShaped = "0644" Or UnShaped = "FEDD" Then
                                If LTR1 - 1 > HC Then
                                    BIS = Mid(n, LTR1 - HC - 1, 1)
                                    UnShaped = CodeOf(BIS)

                                    If UnShaped = "0644" Or UnShaped = "FEDD" Then
                                        If JoinsNeighbour(DAT, LTR1 - HC - 1, "Perv") = 0 Then
                                            HRF = CharOf("FDF2")
                                            LTR1 = LTR1 - 2
                                        End If
                                    End If
                                End If
                            End If

                        End If
                    End If

                    ' Flushes any buffered run before the shaped character, because in reverse
                    ' order those buffered characters come later in the line.
                    If U1Store = "" Then
                        PHRF1 = PHRF1 & HRF

                        ReDim Preserve FPSFR(UBound(FPSFR) + 1)
                        FPSFR(UBound(FPSFR)) = DP()
                    Else
                        PHRF1 = PHRF1 & U1Store & HRF
                        U1Store = ""

                        'تاحدودی باید چاک زده شود تا این ایتم نخست که ضحیم بوده ازجایش حرکت کند
                        Array.Reverse(FPSFS, 1, UBound(FPSFS))
                        For idx As Integer = 1 To UBound(FPSFS)
                            ReDim Preserve FPSFR(UBound(FPSFR) + 1)
                            FPSFR(UBound(FPSFR)) = FPSFS(idx)
                        Next
                        ReDim FPSFS(0)

                        ReDim Preserve FPSFR(UBound(FPSFR) + 1)
                        FPSFR(UBound(FPSFR)) = DP()
                    End If

                End If

            Next

            ' Characters still buffered when the line's first character is reached are flushed
            ' before the line break.
            If U1Store <> "" Then

                PHRF1 = PHRF1 & U1Store
                U1Store = ""


                Array.Reverse(FPSFS, 1, UBound(FPSFS))
                For idx As Integer = 1 To UBound(FPSFS)
                    ReDim Preserve FPSFR(UBound(FPSFR) + 1)
                    FPSFR(UBound(FPSFR)) = FPSFS(idx)
                Next
                ReDim FPSFS(0)

            End If

            PHRF1 = PHRF1 & vbLf

            ' RichTextBox keeps each line break as one character, so the next line starts LTR + 1
            ' characters further on.
            HC = HC + LTR + 1

            ' The line break gets its own font entry, copied from the one before it when one
            ' exists, so after index 0 FPSFR keeps one entry per output character.
            ReDim Preserve FPSFR(UBound(FPSFR) + 1)

            If UBound(FPSFR) > 1 Then
                FPSFR(UBound(FPSFR)) = FPSFR(UBound(FPSFR) - 1)
            End If
        Next

        ' Drops the vbLf added after the last line.
        PHRF1 = Mid(PHRF1, 1, PHRF1.Length - 1)

        Dim RestoreArg(2) As Object

        RestoreArg(0) = PHRF1

        ' The last FPSFR entry belongs to that dropped vbLf and is not copied.
        Dim FPS(UBound(FPSFR) - 1) As Object
        For i = 0 To UBound(FPSFR) - 1
            FPS(i) = FPSFR(i)
        Next

        RestoreArg(1) = FPS

        ' SelectionAlignment is read from the selection the loop left behind, which is the last
        ' character it selected.
        If TextEditor.SelectionAlignment = HorizontalAlignment.Left Then RestoreArg(2) = "Left"
        If TextEditor.SelectionAlignment = HorizontalAlignment.Center Then RestoreArg(2) = "Center"
        If TextEditor.SelectionAlignment = HorizontalAlignment.Right Then RestoreArg(2) = "Right"

        ' RestoreArg is wrapped in a one-element array so the script gets text, font entries and
        ' alignment as a single argument.
        Dim CMD(0) As Object
        CMD(0) = RestoreArg

        ' A failed step leaves Err set, and the script is not run on its partial data. This is
        ' tested before LF, whose own caught failure would clear Err.
        If Err.Number <> 0 Then
            MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim SS As Object = Catia.SystemService

        Dim OK1 As String = LF("hmp878SiYoLNNSTdARq4Vg==", "MelveNor")
        Dim OK2 As String = LF("tE24MBsd9W7pcQ0mCLRz1A==", "MelveNor")

        SS.ExecuteScript(ScriptLibrary, catScriptLibraryTypeDirectory, OK1, OK2, CMD)
        ' Resume Next kept going past any failed step, so Err still holds the failure.
        If Err.Number <> 0 Then
            MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        MessageBox.Show(LF("utPjnEv8j3NyojZeZ+W2bg==", "MelveNor"), LF("utPjnEv8j3NyojZeZ+W2bg==", "MelveNor"), _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' Drops the local references to the document and sheet COM objects.
        DYDoc = Nothing
        SH = Nothing

    End Sub

End Class
