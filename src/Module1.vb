Imports System.IO
Imports System.IO.Compression
Imports System.Security.Cryptography
Imports System.Text
''' <summary>
''' Holds the character tables and helper routines for shaping Arabic-script text, where every
''' character is kept as a four-digit upper-case hex code string that CodeOf and CharOf convert to
''' and from. LetterCodes and LetterForms are parallel arrays, so the index of a code in LetterCodes
''' selects that letter's isolated, final, initial and medial shapes in LetterForms. AnyFormCodes
''' and BaseLetterCodes pair every presentation form with its base letter by index in the same way.
''' JoinsNeighbour uses FixedFormCodes, LetterCodes and the DualJoining flags of LetterForms to
''' report whether the nearest letter on one side of a position connects to it. The rest are byte
''' and clipboard utilities: AES decryption in ECB mode, unpacking a length-prefixed GZip block,
''' loading an image, and a pair where SM puts back the clipboard snapshot that GH returns.
''' </summary>
Module Module1
    ''' <summary>
    ''' One row of LetterForms, giving a letter's shapes as hex code strings. An empty string marks
    ''' a shape the letter does not have. In the table, the rows with DualJoining 1 are exactly the
    ''' rows with Initial and Medial filled in. The rows before the one for 0622 also leave Final
    ''' empty.
    ''' </summary>
    Public Class CharProperty
        ''' <summary>
        ''' 1 when this letter, coming earlier in a string, connects to the letter after it.
        ''' JoinsNeighbour returns this value as the backward result. It is 0 for letters that have
        ''' only an isolated and a final shape, and for the fixed characters.
        ''' </summary>
        Public DualJoining As Short
        ''' <summary>
        ''' The code this row is found by. It always equals the LetterCodes entry at the same index.
        ''' </summary>
        Public Isolated As String
        ''' <summary>
        ''' The shape used when the letter is joined only from the preceding side. Several rows
        ''' share one value, for example FB8F for 0643, 06A9, FB8E and FED9.
        ''' </summary>
        Public Final As String
        Public Initial As String
        Public Medial As String
    End Class
    ''' <summary>
    ''' Declared as Object, so every member used on it is bound late at run time, and a misspelt
    ''' member only fails when that line runs.
    ''' </summary>
    Public Catia As Object
    Public FL As Boolean = False
    Public MF As String
    Public HF As Long
    Public ScriptLibrary As String = ""
    Public XS As String = ""
    Public DocumentsFolder As String = ""
    Public ND As Object
    Public CU As String = ""
    Public DF As New Form
    Public NR As Boolean
    Public Const catScriptLibraryTypeDirectory = 1
#Region "Characters"
    ''' <summary>
    ''' Shapes for each letter, in the same order as LetterCodes, so that
    ''' LetterForms(Array.IndexOf(LetterCodes, code)) is the row for code. Each letter appears
    ''' twice, under its base code and under its isolated presentation form, and both rows carry the
    ''' same shapes. For example, 0628 and FE8F both give Final FE90, Initial FE91 and Medial FE92.
    ''' 0649 shares Initial and Medial with 064A but keeps its own Final, FEF0. Any row added here
    ''' must be added to LetterCodes at the same index.
    ''' </summary>
    Public LetterForms() As CharProperty = _
        {New CharProperty With {.DualJoining = 0, .Isolated = "0640", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "064B", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "064C", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "064D", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "064E", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "064F", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "0650", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "0651", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "0652", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "E820", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "E821", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "E822", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "E823", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "E824", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "E825", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "E826", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "E827", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "E828", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "E829", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "E82A", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "E82B", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "E82C", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "E82D", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FC60", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FC61", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "E818", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FC5E", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FC62", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FC5F", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "0621", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "060C", .Final = "", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "0622", .Final = "FE82", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FE81", .Final = "FE82", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "0623", .Final = "FE84", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FE83", .Final = "FE84", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "0624", .Final = "FE86", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FE85", .Final = "FE86", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "0625", .Final = "FE88", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FE87", .Final = "FE88", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 1, .Isolated = "0626", .Final = "FE8A", .Initial = "FE8B", .Medial = "FE8C"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FE89", .Final = "FE8A", .Initial = "FE8B", .Medial = "FE8C"},
         New CharProperty With {.DualJoining = 0, .Isolated = "0627", .Final = "FE8E", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FE8D", .Final = "FE8E", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 1, .Isolated = "0628", .Final = "FE90", .Initial = "FE91", .Medial = "FE92"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FE8F", .Final = "FE90", .Initial = "FE91", .Medial = "FE92"},
         New CharProperty With {.DualJoining = 1, .Isolated = "067E", .Final = "FB57", .Initial = "FB58", .Medial = "FB59"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FB56", .Final = "FB57", .Initial = "FB58", .Medial = "FB59"},
         New CharProperty With {.DualJoining = 1, .Isolated = "062A", .Final = "FE96", .Initial = "FE97", .Medial = "FE98"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FE95", .Final = "FE96", .Initial = "FE97", .Medial = "FE98"},
         New CharProperty With {.DualJoining = 1, .Isolated = "062B", .Final = "FE9A", .Initial = "FE9B", .Medial = "FE9C"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FE99", .Final = "FE9A", .Initial = "FE9B", .Medial = "FE9C"},
         New CharProperty With {.DualJoining = 1, .Isolated = "062C", .Final = "FE9E", .Initial = "FE9F", .Medial = "FEA0"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FE9D", .Final = "FE9E", .Initial = "FE9F", .Medial = "FEA0"},
         New CharProperty With {.DualJoining = 1, .Isolated = "0686", .Final = "FB7B", .Initial = "FB7C", .Medial = "FB7D"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FB7A", .Final = "FB7B", .Initial = "FB7C", .Medial = "FB7D"},
         New CharProperty With {.DualJoining = 1, .Isolated = "062D", .Final = "FEA2", .Initial = "FEA3", .Medial = "FEA4"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FEA1", .Final = "FEA2", .Initial = "FEA3", .Medial = "FEA4"},
         New CharProperty With {.DualJoining = 1, .Isolated = "062E", .Final = "FEA6", .Initial = "FEA7", .Medial = "FEA8"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FEA5", .Final = "FEA6", .Initial = "FEA7", .Medial = "FEA8"},
         New CharProperty With {.DualJoining = 0, .Isolated = "062F", .Final = "FEAA", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FEA9", .Final = "FEAA", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "0630", .Final = "FEAC", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FEAB", .Final = "FEAC", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "0631", .Final = "FEAE", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FEAD", .Final = "FEAE", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "0632", .Final = "FEB0", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FEAF", .Final = "FEB0", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "0698", .Final = "FB8B", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FB8A", .Final = "FB8B", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 1, .Isolated = "0633", .Final = "FEB2", .Initial = "FEB3", .Medial = "FEB4"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FEB1", .Final = "FEB2", .Initial = "FEB3", .Medial = "FEB4"},
         New CharProperty With {.DualJoining = 1, .Isolated = "0634", .Final = "FEB6", .Initial = "FEB7", .Medial = "FEB8"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FEB5", .Final = "FEB6", .Initial = "FEB7", .Medial = "FEB8"},
         New CharProperty With {.DualJoining = 1, .Isolated = "0635", .Final = "FEBA", .Initial = "FEBB", .Medial = "FEBC"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FEB9", .Final = "FEBA", .Initial = "FEBB", .Medial = "FEBC"},
         New CharProperty With {.DualJoining = 1, .Isolated = "0636", .Final = "FEBE", .Initial = "FEBF", .Medial = "FEC0"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FEBD", .Final = "FEBE", .Initial = "FEBF", .Medial = "FEC0"},
         New CharProperty With {.DualJoining = 1, .Isolated = "0637", .Final = "FEC2", .Initial = "FEC3", .Medial = "FEC4"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FEC1", .Final = "FEC2", .Initial = "FEC3", .Medial = "FEC4"},
         New CharProperty With {.DualJoining = 1, .Isolated = "0638", .Final = "FEC6", .Initial = "FEC7", .Medial = "FEC8"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FEC5", .Final = "FEC6", .Initial = "FEC7", .Medial = "FEC8"},
         New CharProperty With {.DualJoining = 1, .Isolated = "0639", .Final = "FECA", .Initial = "FECB", .Medial = "FECC"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FEC9", .Final = "FECA", .Initial = "FECB", .Medial = "FECC"},
         New CharProperty With {.DualJoining = 1, .Isolated = "063A", .Final = "FECE", .Initial = "FECF", .Medial = "FED0"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FECD", .Final = "FECE", .Initial = "FECF", .Medial = "FED0"},
         New CharProperty With {.DualJoining = 1, .Isolated = "0641", .Final = "FED2", .Initial = "FED3", .Medial = "FED4"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FED1", .Final = "FED2", .Initial = "FED3", .Medial = "FED4"},
         New CharProperty With {.DualJoining = 1, .Isolated = "0642", .Final = "FED6", .Initial = "FED7", .Medial = "FED8"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FED5", .Final = "FED6", .Initial = "FED7", .Medial = "FED8"},
         New CharProperty With {.DualJoining = 1, .Isolated = "0643", .Final = "FB8F", .Initial = "FB90", .Medial = "FB91"},
         New CharProperty With {.DualJoining = 1, .Isolated = "06A9", .Final = "FB8F", .Initial = "FB90", .Medial = "FB91"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FB8E", .Final = "FB8F", .Initial = "FB90", .Medial = "FB91"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FED9", .Final = "FB8F", .Initial = "FB90", .Medial = "FB91"},
         New CharProperty With {.DualJoining = 1, .Isolated = "06AF", .Final = "FB93", .Initial = "FB94", .Medial = "FB95"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FB92", .Final = "FB93", .Initial = "FB94", .Medial = "FB95"},
         New CharProperty With {.DualJoining = 1, .Isolated = "0644", .Final = "FEDE", .Initial = "FEDF", .Medial = "FEE0"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FEDD", .Final = "FEDE", .Initial = "FEDF", .Medial = "FEE0"},
         New CharProperty With {.DualJoining = 1, .Isolated = "0645", .Final = "FEE2", .Initial = "FEE3", .Medial = "FEE4"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FEE1", .Final = "FEE2", .Initial = "FEE3", .Medial = "FEE4"},
         New CharProperty With {.DualJoining = 1, .Isolated = "0646", .Final = "FEE6", .Initial = "FEE7", .Medial = "FEE8"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FEE5", .Final = "FEE6", .Initial = "FEE7", .Medial = "FEE8"},
         New CharProperty With {.DualJoining = 0, .Isolated = "0648", .Final = "FEEE", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FEED", .Final = "FEEE", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 1, .Isolated = "0647", .Final = "FEEA", .Initial = "FEEB", .Medial = "FEEC"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FEE9", .Final = "FEEA", .Initial = "FEEB", .Medial = "FEEC"},
         New CharProperty With {.DualJoining = 0, .Isolated = "0629", .Final = "FBA5", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "06C0", .Final = "FBA5", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FBA4", .Final = "FBA5", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 0, .Isolated = "FE93", .Final = "FBA5", .Initial = "", .Medial = ""},
         New CharProperty With {.DualJoining = 1, .Isolated = "064A", .Final = "FBFD", .Initial = "FBFE", .Medial = "FBFF"},
         New CharProperty With {.DualJoining = 1, .Isolated = "06CC", .Final = "FBFD", .Initial = "FBFE", .Medial = "FBFF"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FBFC", .Final = "FBFD", .Initial = "FBFE", .Medial = "FBFF"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FEF1", .Final = "FBFD", .Initial = "FBFE", .Medial = "FBFF"},
         New CharProperty With {.DualJoining = 1, .Isolated = "0649", .Final = "FEF0", .Initial = "FBFE", .Medial = "FBFF"},
         New CharProperty With {.DualJoining = 1, .Isolated = "FEEF", .Final = "FEF0", .Initial = "FBFE", .Medial = "FBFF"}
        }
#End Region
    ''' <summary>
    ''' The lookup keys for LetterForms, entry for entry. Array.IndexOf returns the first match, and
    ''' each code appears only once here, so every code maps to a single row. A code that is missing
    ''' here gives -1 from IndexOf, which is why JoinsNeighbour checks Contains before it indexes.
    ''' </summary>
    Public LetterCodes() As String = {"0640", _
                             "064B", _
                             "064C", _
                             "064D", _
                             "064E", _
                             "064F", _
                             "0650", _
                             "0651", _
                             "0652", _
                             "E820", _
                             "E821", _
                             "E822", _
                             "E823", _
                             "E824", _
                             "E825", _
                             "E826", _
                             "E827", _
                             "E828", _
                             "E829", _
                             "E82A", _
                             "E82B", _
                             "E82C", _
                             "E82D", _
                             "FC60", _
                             "FC61", _
                             "E818", _
                             "FC5E", _
                             "FC62", _
                             "FC5F", _
                             "0621", _
                             "060C", _
                             "0622", _
                             "FE81", _
                             "0623", _
                             "FE83", _
                             "0624", _
                             "FE85", _
                             "0625", _
                             "FE87", _
                             "0626", _
                             "FE89", _
                             "0627", _
                             "FE8D", _
                             "0628", _
                             "FE8F", _
                             "067E", _
                             "FB56", _
                             "062A", _
                             "FE95", _
                             "062B", _
                             "FE99", _
                             "062C", _
                             "FE9D", _
                             "0686", _
                             "FB7A", _
                             "062D", _
                             "FEA1", _
                             "062E", _
                             "FEA5", _
                             "062F", _
                             "FEA9", _
                             "0630", _
                             "FEAB", _
                             "0631", _
                             "FEAD", _
                             "0632", _
                             "FEAF", _
                             "0698", _
                             "FB8A", _
                             "0633", _
                             "FEB1", _
                             "0634", _
                             "FEB5", _
                             "0635", _
                             "FEB9", _
                             "0636", _
                             "FEBD", _
                             "0637", _
                             "FEC1", _
                             "0638", _
                             "FEC5", _
                             "0639", _
                             "FEC9", _
                             "063A", _
                             "FECD", _
                             "0641", _
                             "FED1", _
                             "0642", _
                             "FED5", _
                             "0643", _
                             "06A9", _
                             "FB8E", _
                             "FED9", _
                             "06AF", _
                             "FB92", _
                             "0644", _
                             "FEDD", _
                             "0645", _
                             "FEE1", _
                             "0646", _
                             "FEE5", _
                             "0648", _
                             "FEED", _
                             "0647", _
                             "FEE9", _
                             "0629", _
                             "06C0", _
                             "FBA4", _
                             "FE93", _
                             "064A", _
                             "06CC", _
                             "FBFC", _
                             "FEF1", _
                             "0649", _
                             "FEEF"}
    ''' <summary>
    ''' The same codes, in the same order, as the leading entries of LetterCodes: the rows whose
    ''' shapes never change. Apart from 0640, 0621 and 060C, JoinsNeighbour steps over these as if
    ''' they were absent, so a mark between two letters does not break their join.
    ''' </summary>
    Public FixedFormCodes() As String = {"0640", _
                             "064B", _
                             "064C", _
                             "064D", _
                             "064E", _
                             "064F", _
                             "0650", _
                             "0651", _
                             "0652", _
                             "E820", _
                             "E821", _
                             "E822", _
                             "E823", _
                             "E824", _
                             "E825", _
                             "E826", _
                             "E827", _
                             "E828", _
                             "E829", _
                             "E82A", _
                             "E82B", _
                             "E82C", _
                             "E82D", _
                             "FC60", _
                             "FC61", _
                             "E818", _
                             "FC5E", _
                             "FC62", _
                             "FC5F", _
                             "0621", _
                             "060C"}
    ''' <summary>
    ''' Codes in the same four-hex-digit form that CodeOf produces, so a character can be tested
    ''' with SymbolCodes.Contains(CodeOf(c)).
    ''' </summary>
    Public SymbolCodes() As String = {"2300", _
                             "2316", _
                             "00B1", _
                             "00B0", _
                             "00B5", _
                             "2220", _
                             "25EF", _
                             "233E", _
                             "232D", _
                             "2AFD", _
                             "22A5", _
                             "232F", _
                             "2330", _
                             "2500", _
                             "23E5", _
                             "2312", _
                             "2313", _
                             "2197", _
                             "2335", _
                             "2334", _
                             "21A7", _
                             "2104", _
                             "2126", _
                             "24BA", _
                             "24BB", _
                             "24C1", _
                             "24C2", _
                             "24C5", _
                             "24C8", _
                             "24C9", _
                             "2264", _
                             "2265", _
                             "004D", _
                             "2333", _
                             "2332", _
                             "25B3", _
                             "25A1", _
                             "F117", _
                             "F118", _
                             "24CA", _
                             "F100", _
                             "F101", _
                             "24BE", _
                             "25B7", _
                             "25C1", _
                             "24C7", _
                             "24B6", _
                             "F102", _
                             "F103", _
                             "F104", _
                             "F105", _
                             "F106", _
                             "F107", _
                             "F108", _
                             "F109", _
                             "F10A", _
                             "F10B", _
                             "F10C", _
                             "F10D", _
                             "F10E", _
                             "F10F", _
                             "F115", _
                             "F116"}
    ''' <summary>
    ''' Every code that may appear once text has been shaped: all the fixed codes, then each
    ''' letter's base code with every presentation form, and finally the nine codes of
    ''' LigatureCodes. It holds some forms that LetterForms never produces, such as FEDA to FEDC and
    ''' FEF2 to FEF4. Each entry before the ligatures pairs by index with BaseLetterCodes.
    ''' </summary>
    Public AnyFormCodes() As String = {"0640", _
                             "064B", _
                             "064C", _
                             "064D", _
                             "064E", _
                             "064F", _
                             "0650", _
                             "0651", _
                             "0652", _
                             "E820", _
                             "E821", _
                             "E822", _
                             "E823", _
                             "E824", _
                             "E825", _
                             "E826", _
                             "E827", _
                             "E828", _
                             "E829", _
                             "E82A", _
                             "E82B", _
                             "E82C", _
                             "E82D", _
                             "FC60", _
                             "FC61", _
                             "E818", _
                             "FC5E", _
                             "FC62", _
                             "FC5F", _
                             "0621", _
                             "060C", _
                             "0622", _
                             "FE81", _
                             "FE82", _
                             "0623", _
                             "FE83", _
                             "FE84", _
                             "0624", _
                             "FE85", _
                             "FE86", _
                             "0625", _
                             "FE87", _
                             "FE88", _
                             "0626", _
                             "FE89", _
                             "FE8A", _
                             "FE8B", _
                             "FE8C", _
                             "0627", _
                             "FE8D", _
                             "FE8E", _
                             "0628", _
                             "FE8F", _
                             "FE90", _
                             "FE91", _
                             "FE92", _
                             "067E", _
                             "FB56", _
                             "FB57", _
                             "FB58", _
                             "FB59", _
                             "062A", _
                             "FE95", _
                             "FE96", _
                             "FE97", _
                             "FE98", _
                             "062B", _
                             "FE99", _
                             "FE9A", _
                             "FE9B", _
                             "FE9C", _
                             "062C", _
                             "FE9D", _
                             "FE9E", _
                             "FE9F", _
                             "FEA0", _
                             "0686", _
                             "FB7A", _
                             "FB7B", _
                             "FB7C", _
                             "FB7D", _
                             "062D", _
                             "FEA1", _
                             "FEA2", _
                             "FEA3", _
                             "FEA4", _
                             "062E", _
                             "FEA5", _
                             "FEA6", _
                             "FEA7", _
                             "FEA8", _
                             "062F", _
                             "FEA9", _
                             "FEAA", _
                             "0630", _
                             "FEAB", _
                             "FEAC", _
                             "0631", _
                             "FEAD", _
                             "FEAE", _
                             "0632", _
                             "FEAF", _
                             "FEB0", _
                             "0698", _
                             "FB8A", _
                             "FB8B", _
                             "0633", _
                             "FEB1", _
                             "FEB2", _
                             "FEB3", _
                             "FEB4", _
                             "0634", _
                             "FEB5", _
                             "FEB6", _
                             "FEB7", _
                             "FEB8", _
                             "0635", _
                             "FEB9", _
                             "FEBA", _
                             "FEBB", _
                             "FEBC", _
                             "0636", _
                             "FEBD", _
                             "FEBE", _
                             "FEBF", _
                             "FEC0", _
                             "0637", _
                             "FEC1", _
                             "FEC2", _
                             "FEC3", _
                             "FEC4", _
                             "0638", _
                             "FEC5", _
                             "FEC6", _
                             "FEC7", _
                             "FEC8", _
                             "0639", _
                             "FEC9", _
                             "FECA", _
                             "FECB", _
                             "FECC", _
                             "063A", _
                             "FECD", _
                             "FECE", _
                             "FECF", _
                             "FED0", _
                             "0641", _
                             "FED1", _
                             "FED2", _
                             "FED3", _
                             "FED4", _
                             "0642", _
                             "FED5", _
                             "FED6", _
                             "FED7", _
                             "FED8", _
                             "0643", _
                             "06A9", _
                             "FB8E", _
                             "FED9", _
                             "FB8F", _
                             "FEDA", _
                             "FB90", _
                             "FEDB", _
                             "FB91", _
                             "FEDC", _
                             "06AF", _
                             "FB92", _
                             "FB93", _
                             "FB94", _
                             "FB95", _
                             "0644", _
                             "FEDD", _
                             "FEDE", _
                             "FEDF", _
                             "FEE0", _
                             "0645", _
                             "FEE1", _
                             "FEE2", _
                             "FEE3", _
                             "FEE4", _
                             "0646", _
                             "FEE5", _
                             "FEE6", _
                             "FEE7", _
                             "FEE8", _
                             "0648", _
                             "FEED", _
                             "FEEE", _
                             "0647", _
                             "FEE9", _
                             "FEEA", _
                             "FEEB", _
                             "FEEC", _
                             "0629", _
                             "06C0", _
                             "FBA4", _
                             "FE93", _
                             "FBA5", _
                             "FE94", _
                             "064A", _
                             "06CC", _
                             "FBFC", _
                             "FEF1", _
                             "FBFD", _
                             "FEF2", _
                             "FBFE", _
                             "FEF3", _
                             "FBFF", _
                             "FEF4", _
                             "0649", _
                             "FEEF", _
                             "FEF0", _
                             "FEF5", _
                             "FEF6", _
                             "FEF7", _
                             "FEF8", _
                             "FEF9", _
                             "FEFA", _
                             "FEFB", _
                             "FEFC", _
                             "FDF2"}
    ''' <summary>
    ''' The same nine codes, in the same order, that end AnyFormCodes.
    ''' </summary>
    Public LigatureCodes() As String = {"FEF5", "FEF6", "FEF7", "FEF8", "FEF9", "FEFA", "FEFB", "FEFC", "FDF2"}
    ''' <summary>
    ''' The base letter for each entry of AnyFormCodes at the same index. For example, FE92 sits
    ''' among the 0628 group there, so its entry here is 0628. 0649, FEEF and FEF0 map to 064A, not
    ''' to 0649. This array stops at FEF0, so the ligature codes at the end of AnyFormCodes have no
    ''' entry, and their index lies beyond the last index of this array.
    ''' </summary>
    Public BaseLetterCodes() As String = {"0640", _
                             "064B", _
                             "064C", _
                             "064D", _
                             "064E", _
                             "064F", _
                             "0650", _
                             "0651", _
                             "0652", _
                             "E820", _
                             "E821", _
                             "E822", _
                             "E823", _
                             "E824", _
                             "E825", _
                             "E826", _
                             "E827", _
                             "E828", _
                             "E829", _
                             "E82A", _
                             "E82B", _
                             "E82C", _
                             "E82D", _
                             "FC60", _
                             "FC61", _
                             "E818", _
                             "FC5E", _
                             "FC62", _
                             "FC5F", _
                             "0621", _
                             "060C", _
                             "0622", _
                             "0622", _
                             "0622", _
                             "0623", _
                             "0623", _
                             "0623", _
                             "0624", _
                             "0624", _
                             "0624", _
                             "0625", _
                             "0625", _
                             "0625", _
                             "0626", _
                             "0626", _
                             "0626", _
                             "0626", _
                             "0626", _
                             "0627", _
                             "0627", _
                             "0627", _
                             "0628", _
                             "0628", _
                             "0628", _
                             "0628", _
                             "0628", _
                             "067E", _
                             "067E", _
                             "067E", _
                             "067E", _
                             "067E", _
                             "062A", _
                             "062A", _
                             "062A", _
                             "062A", _
                             "062A", _
                             "062B", _
                             "062B", _
                             "062B", _
                             "062B", _
                             "062B", _
                             "062C", _
                             "062C", _
                             "062C", _
                             "062C", _
                             "062C", _
                             "0686", _
                             "0686", _
                             "0686", _
                             "0686", _
                             "0686", _
                             "062D", _
                             "062D", _
                             "062D", _
                             "062D", _
                             "062D", _
                             "062E", _
                             "062E", _
                             "062E", _
                             "062E", _
                             "062E", _
                             "062F", _
                             "062F", _
                             "062F", _
                             "0630", _
                             "0630", _
                             "0630", _
                             "0631", _
                             "0631", _
                             "0631", _
                             "0632", _
                             "0632", _
                             "0632", _
                             "0698", _
                             "0698", _
                             "0698", _
                             "0633", _
                             "0633", _
                             "0633", _
                             "0633", _
                             "0633", _
                             "0634", _
                             "0634", _
                             "0634", _
                             "0634", _
                             "0634", _
                             "0635", _
                             "0635", _
                             "0635", _
                             "0635", _
                             "0635", _
                             "0636", _
                             "0636", _
                             "0636", _
                             "0636", _
                             "0636", _
                             "0637", _
                             "0637", _
                             "0637", _
                             "0637", _
                             "0637", _
                             "0638", _
                             "0638", _
                             "0638", _
                             "0638", _
                             "0638", _
                             "0639", _
                             "0639", _
                             "0639", _
                             "0639", _
                             "0639", _
                             "063A", _
                             "063A", _
                             "063A", _
                             "063A", _
                             "063A", _
                             "0641", _
                             "0641", _
                             "0641", _
                             "0641", _
                             "0641", _
                             "0642", _
                             "0642", _
                             "0642", _
                             "0642", _
                             "0642", _
                             "0643", _
                             "0643", _
                             "0643", _
                             "0643", _
                             "0643", _
                             "0643", _
                             "0643", _
                             "0643", _
                             "0643", _
                             "0643", _
                             "06AF", _
                             "06AF", _
                             "06AF", _
                             "06AF", _
                             "06AF", _
                             "0644", _
                             "0644", _
                             "0644", _
                             "0644", _
                             "0644", _
                             "0645", _
                             "0645", _
                             "0645", _
                             "0645", _
                             "0645", _
                             "0646", _
                             "0646", _
                             "0646", _
                             "0646", _
                             "0646", _
                             "0648", _
                             "0648", _
                             "0648", _
                             "0647", _
                             "0647", _
                             "0647", _
                             "0647", _
                             "0647", _
                             "0629", _
                             "0629", _
                             "0629", _
                             "0629", _
                             "0629", _
                             "0629", _
                             "064A", _
                             "064A", _
                             "064A", _
                             "064A", _
                             "064A", _
                             "064A", _
                             "064A", _
                             "064A", _
                             "064A", _
                             "064A", _
                             "064A", _
                             "064A", _
                             "064A"}
    ''' <summary>
    ''' Decrypts OQ with the key KL using AES (Rijndael with its default 128-bit block) in ECB mode,
    ''' which uses no IV. KL must be 16, 24 or 32 bytes, or setting Key throws. The default PKCS7
    ''' padding is stripped by TransformFinalBlock, which throws CryptographicException when the key
    ''' is wrong or OQ is not a whole number of blocks.
    ''' </summary>
    Function VO(ByVal OQ() As Byte, ByVal KL() As Byte) As Byte()
        Dim AR As New RijndaelManaged
        Dim MU As Byte()
        AR.Key = KL
        AR.Mode = CipherMode.ECB
        Dim VK As ICryptoTransform = AR.CreateDecryptor
        MU = VK.TransformFinalBlock(OQ, 0, OQ.Length)
        Return MU
    End Function
    ''' <summary>
    ''' Takes a snapshot of the clipboard as a map from format name to data, which SM can later put
    ''' back. Clipboard access needs an STA thread.
    ''' </summary>
    Function GH() As IDictionary(Of String, Object)
        Dim VK As New Dictionary(Of String, Object)
        Dim key As String
        Dim obj As IDataObject
        obj = Clipboard.GetDataObject()
        ' GetFormats(False) lists only the formats that were actually placed, not those the
        ' clipboard could convert to. Reading each one with autoConvert False keeps the data
        ' exactly as stored, so SM does not put back duplicated, converted copies.
        Dim formats As String() = obj.GetFormats(False)
        For Each key In formats
            VK.Add(key, obj.GetData(key, False))
        Next
        Return VK
    End Function
    ''' <summary>
    ''' Rebuilds a DataObject from a GH snapshot and places it on the clipboard. Each format name is
    ''' written back with its stored object, so the formats that GH saw are offered again.
    ''' </summary>
    Sub SM(ByVal VK As IDictionary(Of String, Object))
        Dim y As New DataObject
        For Each key As KeyValuePair(Of String, Object) In VK
            y.SetData(key.Key, VK(key.Key))
        Next
        ' This overload leaves copy at False, so the restored data stays on the clipboard only
        ' while this process is running.
        Clipboard.SetDataObject(y)
    End Sub
    ''' <summary>
    ''' Unpacks a block laid out as a four-byte little-endian length followed by GZip data. For
    ''' example, leading bytes 00 10 00 00 give k = 4096, so a 4096-byte buffer receives the
    ''' decompressed bytes. A length of 0 gives an empty array. Input shorter than four bytes makes
    ''' BitConverter throw.
    ''' </summary>
    Function RC(ByVal TJ() As Byte) As Byte()
        Dim k As Integer = BitConverter.ToInt32(TJ, 0)
        Using ms As New MemoryStream
            ' Copies everything after the length header into the memory stream.
            ms.Write(TJ, 4, TJ.Length - 4)
            Dim kkk(k - 1) As Byte
            ' Write leaves the position at the end, so it is moved back to the start; otherwise
            ' the decompressor would find no data.
            ms.Position = 0
            Using ggg As New GZipStream(ms, CompressionMode.Decompress)
                ' Disposing the GZipStream also closes ms, because leaveOpen is not set. The outer
                ' Using then disposes a stream that is already closed, which does no harm.
                ggg.Read(kkk, 0, kkk.Length)
            End Using
            Return kkk
        End Using
    End Function
    ''' <summary>
    ''' FV must hold an image format that GDI+ can read, or Image.FromStream throws
    ''' ArgumentException.
    ''' </summary>
    Function JW(ByVal FV() As Byte) As Image
        ' The image reads its stream for as long as it lives, so the stream is left open.
        Return Image.FromStream(New MemoryStream(FV))
    End Function
    ''' <summary>
    ''' The code of text's first character as 4 upper-case hex digits, the form the tables hold.
    ''' </summary>
    Function CodeOf(ByVal text As String) As String
        ' AscW reads only the first character and throws on an empty string. For example, "ب"
        ' gives AscW 1576, Hex gives "628", and padding makes it "0628". Hex already returns upper
        ' case, which matches the table entries.
        Return Hex(AscW(text)).PadLeft(4, "0"c)
    End Function
    ''' <summary>
    ''' Turns a table code back into its character, the inverse of CodeOf. For example, "FEFB"
    ''' becomes CInt("&amp;HFEFB") = 65275, and then the character U+FEFB. A string that is not
    ''' valid hex makes the conversion throw.
    ''' </summary>
    Function CharOf(ByVal code As String) As String
        Return ChrW(CInt("&H" & code))
    End Function
    ''' <summary>
    ''' 1 when the nearest character before ("Perv") or after ("Next") the 1-based position of line,
    ''' harakat marks passed over, joins the letter at position; else 0.
    ''' </summary>
    Function JoinsNeighbour(ByVal line As String, ByVal position As Integer, ByVal side As String) As Short
        ' Any side other than exactly "Perv" searches forward.
        Dim stepBy As Integer = If(side = "Perv", -1, 1)
        Dim index As Integer = position + stepBy
        ' Positions are 1-based for Mid. Reaching either end of the line without finding a letter
        ' returns 0 at the bottom.
        Do While index >= 1 And index <= line.Length
            Dim code As String = CodeOf(Mid(line, index, 1))
            ' A tatweel always counts as joining, on either side.
            If code = "0640" Then Return 1
            ' The block runs for 0621, 060C and any code outside FixedFormCodes. The other fixed
            ' codes, such as the marks 064B to 0652, fall through to the next index and are
            ' stepped over.
            If Not FixedFormCodes.Contains(code) Or code = "0621" Or code = "060C" Then
                ' Ends the search with 0 at 0621, 060C, or any character the tables do not know,
                ' such as a space or a Latin letter.
                If Not LetterCodes.Contains(code) Or FixedFormCodes.Contains(code) Then Return 0
                ' Looking backwards, the previous letter joins only if it is dual-joining. For
                ' example, in "دب" at position 2, 062F has DualJoining 0, so the result is 0. In
                ' "بر" at position 2, 0628 has DualJoining 1, so the result is 1.
                If side = "Perv" Then Return LetterForms(Array.IndexOf(LetterCodes, code)).DualJoining
                ' Looking forwards, every known letter joins back toward the current one, whatever
                ' its DualJoining value.
                Return 1
            End If
            index += stepBy
        Loop
        Return 0
    End Function
    ''' <summary>
    ''' The family name of a font as CATIA names it, without its " (TrueType)" or " (OpenType)" suffix.
    ''' </summary>
    Function FamilyName(ByVal name As String) As String
        ' Removes the first suffix that matches, for example "Arial (TrueType)" becomes "Arial". A
        ' name with neither suffix is returned unchanged.
        For Each suffix As String In {" (TrueType)", " (OpenType)"}
            If name.EndsWith(suffix) Then Return name.Substring(0, name.Length - suffix.Length)
        Next
        Return name
    End Function
    ''' <summary>
    ''' Decrypts the Base64 text KO with a 32-byte AES key built from the MD5 of EV, in ECB mode,
    ''' and decodes the result as ASCII. Any failure along the way returns KO unchanged, so a caller
    ''' receives the input back both for text that was never encrypted and for a wrong EV.
    ''' </summary>
    Function LF(ByVal KO As String, ByVal EV As String) As String
        Dim AR As New RijndaelManaged
        Dim WDJ As New MD5CryptoServiceProvider
        LF = ""
        Try
            ' GAX is 32 bytes, so AES runs with a 256-bit key.
            Dim GAX(31) As Byte
            Array.Copy(WDJ.ComputeHash(ASCIIEncoding.ASCII.GetBytes(EV)), 0, GAX, 0, 16)
            ' The second copy starts at offset 15 and overwrites byte 15. The key therefore
            ' becomes hash bytes 0 to 14, then hash bytes 0 to 15 at positions 15 to 30, and byte
            ' 31 stays 0.
            Array.Copy(WDJ.ComputeHash(ASCIIEncoding.ASCII.GetBytes(EV)), 0, GAX, 15, 16)
            AR.Key = GAX
            AR.Mode = CipherMode.ECB
            ' Throws FormatException for text that is not Base64, which the Catch turns into
            ' returning KO.
            Dim RUE() As Byte = System.Convert.FromBase64String(KO)
            Dim PO As ICryptoTransform = AR.CreateDecryptor
            ' Any byte above 127 in the decrypted result is decoded by ASCII as "?".
            LF = ASCIIEncoding.ASCII.GetString(PO.TransformFinalBlock(RUE, 0, RUE.Length))
            Return LF
        Catch ex As Exception
            Return KO
        End Try
    End Function
End Module
