' STAND-IN for CATIA V5, the CAD host that loads the TALNORA control. It is not CATIA: it holds only
' what the control calls (the active document, its sheets and selection, drawing texts and
' SystemService.ExecuteScript), and ExecuteScript records the call instead of running the script.

''' <summary>
''' The application object that CreateObject("CATIA.Application") makes. It starts with one drawing
''' document open and nothing selected; OpenDocument = Nothing means no document is open.
''' </summary>
<ProgId("CATIA.Application")>
Public Class CatiaApplication
    Public OpenDocument As Document = New DrawingDocument()
    Public ReadOnly SystemService As New SystemService()

    Public ReadOnly Property ActiveDocument As Document
        Get
            If OpenDocument Is Nothing Then Throw New COMException("There is no active document.")
            Return OpenDocument
        End Get
    End Property
End Class

''' <summary>A document that is not a drawing: it has a selection but no Sheets.</summary>
Public Class Document
    Public ReadOnly Selection As New Selection()
End Class

Public Class DrawingDocument
    Inherits Document
    Public ReadOnly Sheets As New Sheets()
End Class

Public Class Sheets
    Public ReadOnly ActiveSheet As New Object()
End Class

''' <summary>The selected elements, numbered from 1 as CATIA numbers them.</summary>
Public Class Selection
    Public ReadOnly Items As New List(Of Object)()

    Public ReadOnly Property Count As Integer
        Get
            Return Items.Count
        End Get
    End Property

    Public Function Item2(ByVal index As Integer) As SelectedElement
        Return New SelectedElement With {.Value = Items(index - 1)}
    End Function
End Class

Public Class SelectedElement
    Public Value As Object
End Class

Public Class CharacterFont
    Public Name As String
    Public Size As Double
    Public Bold As Boolean
    Public Italic As Boolean
    Public Underline As Boolean
End Class

''' <summary>
''' A drawing text: its text, one font per character and the paragraph alignment (0 left, 1 centre,
''' 2 right). Characters are numbered from 1; each query reads the first character of the range.
''' </summary>
Public Class TextElement
    Public Text As String
    Public Alignment As Integer
    Public ReadOnly Fonts As New List(Of CharacterFont)()

    Public Sub New(ByVal text As String, ByVal fontName As String, ByVal fontSize As Double)
        Me.Text = text
        For i = 1 To text.Length
            Fonts.Add(New CharacterFont With {.Name = fontName, .Size = fontSize})
        Next
    End Sub

    Public Function GetFontName(ByVal first As Integer, ByVal count As Integer) As String
        Return Fonts(first - 1).Name
    End Function

    Public Function GetFontSize(ByVal first As Integer, ByVal count As Integer) As Double
        Return Fonts(first - 1).Size
    End Function

    ''' <summary>Parameter 0 bold, 1 italic, 2 underline (1 or 0), 13 the alignment.</summary>
    Public Function GetParameterOnSubString(ByVal parameter As Integer, ByVal first As Integer, ByVal count As Integer) As Integer
        Dim font As CharacterFont = Fonts(first - 1)
        Select Case parameter
            Case 0 : Return If(font.Bold, 1, 0)
            Case 1 : Return If(font.Italic, 1, 0)
            Case 2 : Return If(font.Underline, 1, 0)
            Case 13 : Return Alignment
        End Select
        Throw New ArgumentOutOfRangeException(NameOf(parameter))
    End Function
End Class

''' <summary>
''' CATIA would run the function of the script in the library; the stand-in keeps each call in Calls
''' ({libraryPath, libraryType, scriptName, functionName, parameters}) and writes it out. Like CATIA,
''' it fails when the library folder does not exist.
''' </summary>
Public Class SystemService
    Public ReadOnly Calls As New List(Of Object())()

    Public Sub ExecuteScript(ByVal libraryPath As String, ByVal libraryType As Integer, ByVal scriptName As String, ByVal functionName As String, ByVal parameters As Object())
        If Not IO.Directory.Exists(libraryPath) Then Throw New COMException("The library " & libraryPath & " cannot be found.")
        Calls.Add(New Object() {libraryPath, libraryType, scriptName, functionName, parameters})
        Console.WriteLine("ExecuteScript: library " & libraryPath & ", script " & scriptName & ", function " & functionName)
        Console.WriteLine("text: " & parameters(0)(0))
        Console.WriteLine("alignment: " & parameters(0)(2))
        Dim fonts As Object() = parameters(0)(1)
        For i = 0 To fonts.Length - 1
            If fonts(i) IsNot Nothing Then
                Console.WriteLine("font " & i & ": " & String.Join(" ", fonts(i).BM, fonts(i).RF, fonts(i).XC, fonts(i).FV, fonts(i).UP))
            End If
        Next
    End Sub
End Class
