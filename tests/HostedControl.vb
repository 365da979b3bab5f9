Imports System.Linq
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A TALNORA control in a shown host window, so that its Load connects it to the CATIA stand-in.
''' </summary>
Public MustInherit Class HostedControl
    Implements IDisposable

    Protected ReadOnly host As New Form()
    Protected ReadOnly control As New TALNORA.Application()

    Public Sub New()
        host.Controls.Add(control)
        host.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        host.Dispose()
    End Sub

    Protected ReadOnly Property Catia As CatiaStandIn.CatiaApplication
        Get
            Return CType(TALNORA.Module1.Catia, CatiaStandIn.CatiaApplication)
        End Get
    End Property

    Private Sub Raise(ByVal onEvent As String, ByVal e As EventArgs)
        GetType(RichTextBox).GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control.TextEditor, {e})
    End Sub

    ''' <summary>Presses a key in TextEditor, as the keyboard hands it to its KeyDown.</summary>
    Protected Sub Press(ByVal keyData As Keys)
        Raise("OnKeyDown", New KeyEventArgs(keyData))
    End Sub

    ''' <summary>
    ''' Selects in TextEditor as a user does. Mono raises SelectionChanged when the start moves,
    ''' before the length is set, so it is raised once more for the whole selection.
    ''' </summary>
    Protected Sub SelectText(ByVal start As Integer, ByVal length As Integer)
        control.TextEditor.Select(start, length)
        Raise("OnSelectionChanged", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Runs act while a timer drives each modal dialog it opens, as a user would: a message box is
    ''' answered and its text kept; a file dialog gets fileName typed in and its Open or Save button
    ''' pressed, and its title is kept.
    ''' </summary>
    Protected Function Drive(ByVal act As Action, Optional ByVal answer As DialogResult = DialogResult.OK, Optional ByVal fileName As String = Nothing) As List(Of String)
        Dim seen As New List(Of String)()
        Dim handled As New HashSet(Of Form)()
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each dialog As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().ToList()
                    If Not dialog.Modal OrElse Not handled.Add(dialog) Then Continue For
                    If dialog.GetType().Name = "MessageBoxForm" Then
                        seen.Add(CStr(dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)))
                        dialog.DialogResult = answer
                    Else
                        seen.Add(dialog.Text)
                        dialog.Controls.OfType(Of ComboBox)().First(Function(box) box.GetType() Is GetType(ComboBox) AndAlso box.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                        Dim accept = dialog.Controls.OfType(Of Button)().First(Function(button) button.Text = "Open" OrElse button.Text = "Save")
                        ' Clicked after this tick, so that a question it asks is answered too.
                        dialog.BeginInvoke(New Action(AddressOf accept.PerformClick))
                    End If
                Next
            End Sub
        timer.Start()
        Try
            act()
        Finally
            timer.Stop()
        End Try
        Return seen
    End Function
End Class
