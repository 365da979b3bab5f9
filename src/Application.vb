' A COM-visible Windows Forms user control that hosts rich text editors with formatting, file,
' clipboard and symbol toolbars, and connects to CATIA by late binding. When the control loads, it
' selects the first file title entry, records the assembly folder and the user's Documents folder,
' and then asks COM for the CATIA automation object. Class fields hold the current file name, two
' input-language slots, several 32-byte byte arrays and a RegistryFRM form, which the rest of the
' class shares. The user32 declarations at the end let the class find, reposition, show and
' retitle native windows by handle.
Imports System.Security
Imports System.Security.Cryptography
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO.Compression
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
ComClass()> _
Partial Public Class Application
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' InitializeComponent builds the designer controls declared below. It must finish before Load
    ''' runs, because Load sets FileTitleBox.SelectedIndex, and that would fail while the field is
    ''' still Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Connects the control to its host. When CATIA can't be had Catia stays Nothing, and Create,
    ''' Apply and Select Text For Edit show their "no document" message.
    ''' </summary>
    Private Sub Application_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' With Resume Next, a failing step is skipped and the following steps still run. For
        ' example, if FileTitleBox has no items, setting index 0 raises
        ' ArgumentOutOfRangeException, which is swallowed, and the folder and CATIA steps still
        ' execute.
        On Error Resume Next
        ' Index 0 selects the first title entry, so the box never starts with nothing selected
        ' when it has items.
        FileTitleBox.SelectedIndex = 0
        ' DirectoryPath is the folder the running assembly was loaded from, not the process's
        ' current directory.
        ScriptLibrary = My.Application.Info.DirectoryPath
        ' This gives the current user's Documents folder. It can return an empty string when that
        ' folder is not defined for the account.
        DocumentsFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        ' CreateObject resolves the ProgID through the COM registry and returns a late-bound
        ' object. If it fails, the error is swallowed and the assignment never happens.
        Catia = CreateObject("CATIA.Application")
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block guarantees that the base class releases its window handle and child
        ' controls, even when disposing the designer components throws.
        Try
            ' When disposing is False, the call comes from the finalizer, and managed objects must
            ' not be touched. The components field stays Nothing unless the designer added
            ' components that need disposal.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Dispose must run exactly once on both paths, which is why it sits in the
            ' Finally block rather than after the If.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind event handlers to these fields. Reassigning a field
    ''' moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BoldButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItalicButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents UnderlineButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AlignLeftButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AlignCenterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AlignRightButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SymbolsButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' This RichTextBox is the main editing surface that the formatting and symbol toolbars act on.
    ''' </summary>
    Friend WithEvents TextEditor As System.Windows.Forms.RichTextBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents CreateButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents SelectTextButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LanguageLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents OpenButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CutButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PasteButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FileTitleBox As System.Windows.Forms.ComboBox
    Friend WithEvents SymbolPanel As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton14 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton15 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton16 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton17 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip5 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton18 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton19 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton20 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton21 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton22 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton23 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton24 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton25 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip6 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton26 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton27 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton28 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton29 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton30 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton31 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton32 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton33 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton40 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton41 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton42 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton34 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton35 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton36 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton37 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton38 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton39 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton43 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton44 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip7 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton46 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton47 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton48 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton49 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton50 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton51 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton52 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton53 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton54 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton56 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip9 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton64 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton65 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip8 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton45 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton55 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton57 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton58 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton59 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton60 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton61 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton62 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton63 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FileNameList As System.Windows.Forms.ListBox
    Friend WithEvents TJ As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' TextEditor3 is a second RichTextBox with its own content, separate from TextEditor.
    ''' </summary>
    Friend WithEvents TextEditor3 As System.Windows.Forms.RichTextBox
    Friend WithEvents FontNameBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents List1 As System.Windows.Forms.ListBox
    Friend WithEvents A_AboutPanel As System.Windows.Forms.Panel
    Friend WithEvents DG As System.Windows.Forms.Button
    Friend WithEvents MK As System.Windows.Forms.Button

    Dim CurrentFile As String = ""
    ''' <summary>
    ''' CD starts at 0. As a Short, it overflows past 32767 and raises an OverflowException under
    ''' checked arithmetic.
    ''' </summary>
    Dim CD As Short = 0
    ''' <summary>
    ''' DC and JG start as Nothing. Any code that reads InputLanguage members from them must first
    ''' check that they have been assigned.
    ''' </summary>
    Dim DC As InputLanguage = Nothing
    Dim JG As InputLanguage = Nothing
    ''' <summary>
    ''' LC defaults to False until code sets it.
    ''' </summary>
    Dim LC As Boolean
    ''' <summary>
    ''' EJ is declared without bounds, so it is Nothing until assigned. Reading Length or indexing
    ''' it before then throws NullReferenceException.
    ''' </summary>
    Dim EJ() As String
    ' Key material placeholder: supply the real 32-byte value.
    Dim BH() As Byte = New Byte(31) {}
    ' Key material placeholder: supply the real 32-byte value.
    Dim HK() As Byte = New Byte(31) {}
    ' Key material placeholder: supply the real 32-byte value.
    Dim WQ() As Byte = New Byte(31) {}
    ' Key material placeholder: supply the real 32-byte value.
    Dim GY() As Byte = New Byte(31) {}
    ''' <summary>
    ''' FD is Nothing until assigned, just like EJ.
    ''' </summary>
    Dim FD() As Byte
    ''' <summary>
    ''' Field initializers run after MyBase.New and before the constructor body. This RegistryFRM
    ''' instance therefore exists before InitializeComponent builds the controls, and it is created
    ''' once for each control instance.
    ''' </summary>
    Dim JD As New RegistryFRM
    ''' <summary>
    ''' Declare Auto picks the Unicode or ANSI entry point at run time and marshals strings to
    ''' match. IntPtr handles keep the declarations valid in both 32-bit and 64-bit processes.
    ''' </summary>
    Private Declare Auto Function SetActiveWindow Lib "user32.dll" (ByVal hwnd As IntPtr) As IntPtr
    ''' <summary>
    ''' SendMessage blocks until the target window's thread has processed the message. Its result
    ''' depends on the message sent.
    ''' </summary>
    Private Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As IntPtr) As IntPtr

    ''' <summary>
    ''' Passing Nothing for either argument makes FindWindow ignore that criterion. It returns
    ''' IntPtr.Zero when no top-level window matches.
    ''' </summary>
    Private Declare Auto Function FindWindow Lib "user32.dll" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr

    ''' <summary>
    ''' uFlags combines SWP_ bit flags, and with the right flags SetWindowPos ignores X/Y or cx/cy.
    ''' hWndInsertAfter sets the z-order position. The function returns False on failure.
    ''' </summary>
    Private Declare Auto Function SetWindowPos Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As Integer) As Boolean

    ''' <summary>
    ''' nCmdShow takes an SW_ value such as hide, show or restore. The return value reports whether
    ''' the window was previously visible, not whether the call succeeded.
    ''' </summary>
    Private Declare Auto Function ShowWindow Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal nCmdShow As Integer) As Boolean

    ''' <summary>
    ''' SetWindowText returns zero on failure. For a window owned by another process, it changes
    ''' only the caption and not control text.
    ''' </summary>
    Private Declare Auto Function SetWindowText Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal lpString As String) As Integer

    ''' <summary>
    ''' GetParent returns the owner for top-level owned windows and IntPtr.Zero when there is
    ''' neither a parent nor an owner.
    ''' </summary>
    Private Declare Auto Function GetParent Lib "user32.dll" (ByVal hwnd As IntPtr) As IntPtr

    ''' <summary>
    ''' The Alias fixes the call to the ANSI entry point, so Auto no longer chooses one. The count
    ''' is therefore in ANSI characters and excludes the terminating null.
    ''' </summary>
    Private Declare Auto Function GetWindowTextLength Lib "user32.dll" Alias "GetWindowTextLengthA" (ByVal hWnd As IntPtr) As Integer

End Class
