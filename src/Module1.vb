Imports System.IO
Imports System.IO.Compression
Imports System.Security.Cryptography
Imports System.Text
Module Module1
    Public Class CharProperty
        Public NW As Short
        Public U1 As String
        Public U2 As String
        Public U3 As String
        Public U4 As String
    End Class
    Public DK As Object
    Public FL As Boolean = False
    Public MF As String
    Public HF As Long
    Public LM As String = ""
    Public XS As String = ""
    Public TC As String = ""
    Public ND As Object
    Public CU As String = ""
    Public DF As New Form
    Public NR As Boolean
    Public Const catScriptLibraryTypeDirectory = 1
#Region "Characters"
    Public UW() As CharProperty = _
        {New CharProperty With {.NW = 0, .U1 = "0640", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "064B", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "064C", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "064D", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "064E", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "064F", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "0650", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "0651", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "0652", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "E820", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "E821", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "E822", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "E823", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "E824", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "E825", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "E826", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "E827", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "E828", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "E829", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "E82A", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "E82B", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "E82C", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "E82D", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FC60", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FC61", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "E818", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FC5E", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FC62", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FC5F", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "0621", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "060C", .U2 = "", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "0622", .U2 = "FE82", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FE81", .U2 = "FE82", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "0623", .U2 = "FE84", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FE83", .U2 = "FE84", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "0624", .U2 = "FE86", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FE85", .U2 = "FE86", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "0625", .U2 = "FE88", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FE87", .U2 = "FE88", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 1, .U1 = "0626", .U2 = "FE8A", .U3 = "FE8B", .U4 = "FE8C"},
         New CharProperty With {.NW = 1, .U1 = "FE89", .U2 = "FE8A", .U3 = "FE8B", .U4 = "FE8C"},
         New CharProperty With {.NW = 0, .U1 = "0627", .U2 = "FE8E", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FE8D", .U2 = "FE8E", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 1, .U1 = "0628", .U2 = "FE90", .U3 = "FE91", .U4 = "FE92"},
         New CharProperty With {.NW = 1, .U1 = "FE8F", .U2 = "FE90", .U3 = "FE91", .U4 = "FE92"},
         New CharProperty With {.NW = 1, .U1 = "067E", .U2 = "FB57", .U3 = "FB58", .U4 = "FB59"},
         New CharProperty With {.NW = 1, .U1 = "FB56", .U2 = "FB57", .U3 = "FB58", .U4 = "FB59"},
         New CharProperty With {.NW = 1, .U1 = "062A", .U2 = "FE96", .U3 = "FE97", .U4 = "FE98"},
         New CharProperty With {.NW = 1, .U1 = "FE95", .U2 = "FE96", .U3 = "FE97", .U4 = "FE98"},
         New CharProperty With {.NW = 1, .U1 = "062B", .U2 = "FE9A", .U3 = "FE9B", .U4 = "FE9C"},
         New CharProperty With {.NW = 1, .U1 = "FE99", .U2 = "FE9A", .U3 = "FE9B", .U4 = "FE9C"},
         New CharProperty With {.NW = 1, .U1 = "062C", .U2 = "FE9E", .U3 = "FE9F", .U4 = "FEA0"},
         New CharProperty With {.NW = 1, .U1 = "FE9D", .U2 = "FE9E", .U3 = "FE9F", .U4 = "FEA0"},
         New CharProperty With {.NW = 1, .U1 = "0686", .U2 = "FB7B", .U3 = "FB7C", .U4 = "FB7D"},
         New CharProperty With {.NW = 1, .U1 = "FB7A", .U2 = "FB7B", .U3 = "FB7C", .U4 = "FB7D"},
         New CharProperty With {.NW = 1, .U1 = "062D", .U2 = "FEA2", .U3 = "FEA3", .U4 = "FEA4"},
         New CharProperty With {.NW = 1, .U1 = "FEA1", .U2 = "FEA2", .U3 = "FEA3", .U4 = "FEA4"},
         New CharProperty With {.NW = 1, .U1 = "062E", .U2 = "FEA6", .U3 = "FEA7", .U4 = "FEA8"},
         New CharProperty With {.NW = 1, .U1 = "FEA5", .U2 = "FEA6", .U3 = "FEA7", .U4 = "FEA8"},
         New CharProperty With {.NW = 0, .U1 = "062F", .U2 = "FEAA", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FEA9", .U2 = "FEAA", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "0630", .U2 = "FEAC", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FEAB", .U2 = "FEAC", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "0631", .U2 = "FEAE", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FEAD", .U2 = "FEAE", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "0632", .U2 = "FEB0", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FEAF", .U2 = "FEB0", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "0698", .U2 = "FB8B", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FB8A", .U2 = "FB8B", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 1, .U1 = "0633", .U2 = "FEB2", .U3 = "FEB3", .U4 = "FEB4"},
         New CharProperty With {.NW = 1, .U1 = "FEB1", .U2 = "FEB2", .U3 = "FEB3", .U4 = "FEB4"},
         New CharProperty With {.NW = 1, .U1 = "0634", .U2 = "FEB6", .U3 = "FEB7", .U4 = "FEB8"},
         New CharProperty With {.NW = 1, .U1 = "FEB5", .U2 = "FEB6", .U3 = "FEB7", .U4 = "FEB8"},
         New CharProperty With {.NW = 1, .U1 = "0635", .U2 = "FEBA", .U3 = "FEBB", .U4 = "FEBC"},
         New CharProperty With {.NW = 1, .U1 = "FEB9", .U2 = "FEBA", .U3 = "FEBB", .U4 = "FEBC"},
         New CharProperty With {.NW = 1, .U1 = "0636", .U2 = "FEBE", .U3 = "FEBF", .U4 = "FEC0"},
         New CharProperty With {.NW = 1, .U1 = "FEBD", .U2 = "FEBE", .U3 = "FEBF", .U4 = "FEC0"},
         New CharProperty With {.NW = 1, .U1 = "0637", .U2 = "FEC2", .U3 = "FEC3", .U4 = "FEC4"},
         New CharProperty With {.NW = 1, .U1 = "FEC1", .U2 = "FEC2", .U3 = "FEC3", .U4 = "FEC4"},
         New CharProperty With {.NW = 1, .U1 = "0638", .U2 = "FEC6", .U3 = "FEC7", .U4 = "FEC8"},
         New CharProperty With {.NW = 1, .U1 = "FEC5", .U2 = "FEC6", .U3 = "FEC7", .U4 = "FEC8"},
         New CharProperty With {.NW = 1, .U1 = "0639", .U2 = "FECA", .U3 = "FECB", .U4 = "FECC"},
         New CharProperty With {.NW = 1, .U1 = "FEC9", .U2 = "FECA", .U3 = "FECB", .U4 = "FECC"},
         New CharProperty With {.NW = 1, .U1 = "063A", .U2 = "FECE", .U3 = "FECF", .U4 = "FED0"},
         New CharProperty With {.NW = 1, .U1 = "FECD", .U2 = "FECE", .U3 = "FECF", .U4 = "FED0"},
         New CharProperty With {.NW = 1, .U1 = "0641", .U2 = "FED2", .U3 = "FED3", .U4 = "FED4"},
         New CharProperty With {.NW = 1, .U1 = "FED1", .U2 = "FED2", .U3 = "FED3", .U4 = "FED4"},
         New CharProperty With {.NW = 1, .U1 = "0642", .U2 = "FED6", .U3 = "FED7", .U4 = "FED8"},
         New CharProperty With {.NW = 1, .U1 = "FED5", .U2 = "FED6", .U3 = "FED7", .U4 = "FED8"},
         New CharProperty With {.NW = 1, .U1 = "0643", .U2 = "FB8F", .U3 = "FB90", .U4 = "FB91"},
         New CharProperty With {.NW = 1, .U1 = "06A9", .U2 = "FB8F", .U3 = "FB90", .U4 = "FB91"},
         New CharProperty With {.NW = 1, .U1 = "FB8E", .U2 = "FB8F", .U3 = "FB90", .U4 = "FB91"},
         New CharProperty With {.NW = 1, .U1 = "FED9", .U2 = "FB8F", .U3 = "FB90", .U4 = "FB91"},
         New CharProperty With {.NW = 1, .U1 = "06AF", .U2 = "FB93", .U3 = "FB94", .U4 = "FB95"},
         New CharProperty With {.NW = 1, .U1 = "FB92", .U2 = "FB93", .U3 = "FB94", .U4 = "FB95"},
         New CharProperty With {.NW = 1, .U1 = "0644", .U2 = "FEDE", .U3 = "FEDF", .U4 = "FEE0"},
         New CharProperty With {.NW = 1, .U1 = "FEDD", .U2 = "FEDE", .U3 = "FEDF", .U4 = "FEE0"},
         New CharProperty With {.NW = 1, .U1 = "0645", .U2 = "FEE2", .U3 = "FEE3", .U4 = "FEE4"},
         New CharProperty With {.NW = 1, .U1 = "FEE1", .U2 = "FEE2", .U3 = "FEE3", .U4 = "FEE4"},
         New CharProperty With {.NW = 1, .U1 = "0646", .U2 = "FEE6", .U3 = "FEE7", .U4 = "FEE8"},
         New CharProperty With {.NW = 1, .U1 = "FEE5", .U2 = "FEE6", .U3 = "FEE7", .U4 = "FEE8"},
         New CharProperty With {.NW = 0, .U1 = "0648", .U2 = "FEEE", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FEED", .U2 = "FEEE", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 1, .U1 = "0647", .U2 = "FEEA", .U3 = "FEEB", .U4 = "FEEC"},
         New CharProperty With {.NW = 1, .U1 = "FEE9", .U2 = "FEEA", .U3 = "FEEB", .U4 = "FEEC"},
         New CharProperty With {.NW = 0, .U1 = "0629", .U2 = "FBA5", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "06C0", .U2 = "FBA5", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FBA4", .U2 = "FBA5", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 0, .U1 = "FE93", .U2 = "FBA5", .U3 = "", .U4 = ""},
         New CharProperty With {.NW = 1, .U1 = "064A", .U2 = "FBFD", .U3 = "FBFE", .U4 = "FBFF"},
         New CharProperty With {.NW = 1, .U1 = "06CC", .U2 = "FBFD", .U3 = "FBFE", .U4 = "FBFF"},
         New CharProperty With {.NW = 1, .U1 = "FBFC", .U2 = "FBFD", .U3 = "FBFE", .U4 = "FBFF"},
         New CharProperty With {.NW = 1, .U1 = "FEF1", .U2 = "FBFD", .U3 = "FBFE", .U4 = "FBFF"},
         New CharProperty With {.NW = 1, .U1 = "0649", .U2 = "FEF0", .U3 = "FBFE", .U4 = "FBFF"},
         New CharProperty With {.NW = 1, .U1 = "FEEF", .U2 = "FEF0", .U3 = "FBFE", .U4 = "FBFF"}
        }
#End Region
    Public JR() As String = {"0640", _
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
    Public OT() As String = {"0640", _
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
    Public VR() As String = {"2300", _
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
    Public XL() As String = {"0640", _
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
    Public YO() As String = {"FEF5", "FEF6", "FEF7", "FEF8", "FEF9", "FEFA", "FEFB", "FEFC", "FDF2"}
    Public ZE() As String = {"0640", _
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
    Function VO(ByVal OQ() As Byte, ByVal KL() As Byte) As Byte()
        Dim AR As New RijndaelManaged
        Dim MU As Byte()
        AR.Key = KL
        AR.Mode = CipherMode.ECB
        Dim VK As ICryptoTransform = AR.CreateDecryptor
        MU = VK.TransformFinalBlock(OQ, 0, OQ.Length)
        Return MU
    End Function
    Function GH() As IDictionary(Of String, Object)
        Dim VK As New Dictionary(Of String, Object)
        Dim key As String
        Dim obj As IDataObject
        obj = Clipboard.GetDataObject()
        Dim formats As String() = obj.GetFormats(False)
        For Each key In formats
            VK.Add(key, obj.GetData(key, False))
        Next
        Return VK
    End Function
    Sub SM(ByVal VK As IDictionary(Of String, Object))
        Dim y As New DataObject
        For Each key As KeyValuePair(Of String, Object) In VK
            y.SetData(key.Key, VK(key.Key))
        Next
        Clipboard.SetDataObject(y)
    End Sub
    Function RC(ByVal TJ() As Byte) As Byte()
        Dim k As Integer = BitConverter.ToInt32(TJ, 0)
        Using ms As New MemoryStream
            ms.Write(TJ, 4, TJ.Length - 4)
            Dim kkk(k - 1) As Byte
            ms.Position = 0
            Using ggg As New GZipStream(ms, CompressionMode.Decompress)
                ggg.Read(kkk, 0, kkk.Length)
            End Using
            Return kkk
        End Using
    End Function
    Function JW(ByVal FV() As Byte) As Image
        ' The image reads its stream for as long as it lives, so the stream is left open.
        Return Image.FromStream(New MemoryStream(FV))
    End Function
    ''' <summary>
    ''' The code of the first character of TX as 4 upper-case hex digits, the form the tables hold.
    ''' </summary>
    Function JK(ByVal TX As String) As String
        Return Hex(AscW(TX)).PadLeft(4, "0"c)
    End Function
    Function MU(ByVal CO As String) As String
        Return ChrW(CInt("&H" & CO))
    End Function
    ''' <summary>
    ''' 1 when the nearest character before ("Perv") or after ("Next") the 1-based position PS of LN,
    ''' harakat marks passed over, joins the letter at PS; else 0.
    ''' </summary>
    Function JT(ByVal LN As String, ByVal PS As Integer, ByVal DR As String) As Short
        Dim ST As Integer = If(DR = "Perv", -1, 1)
        Dim IX As Integer = PS + ST
        Do While IX >= 1 And IX <= LN.Length
            Dim CD As String = JK(Mid(LN, IX, 1))
            If CD = "0640" Then Return 1
            If Not OT.Contains(CD) Or CD = "0621" Or CD = "060C" Then
                If Not JR.Contains(CD) Or OT.Contains(CD) Then Return 0
                If DR = "Perv" Then Return UW(Array.IndexOf(JR, CD)).NW
                Return 1
            End If
            IX += ST
        Loop
        Return 0
    End Function
    ''' <summary>
    ''' The family name of a font as CATIA names it, without its " (TrueType)" or " (OpenType)" suffix.
    ''' </summary>
    Function QN(ByVal NM As String) As String
        For Each SF As String In {" (TrueType)", " (OpenType)"}
            If NM.EndsWith(SF) Then Return NM.Substring(0, NM.Length - SF.Length)
        Next
        Return NM
    End Function
    Function LF(ByVal KO As String, ByVal EV As String) As String
        Dim AR As New RijndaelManaged
        Dim WDJ As New MD5CryptoServiceProvider
        LF = ""
        Try
            Dim GAX(31) As Byte
            Array.Copy(WDJ.ComputeHash(ASCIIEncoding.ASCII.GetBytes(EV)), 0, GAX, 0, 16)
            Array.Copy(WDJ.ComputeHash(ASCIIEncoding.ASCII.GetBytes(EV)), 0, GAX, 15, 16)
            AR.Key = GAX
            AR.Mode = CipherMode.ECB
            Dim RUE() As Byte = System.Convert.FromBase64String(KO)
            Dim PO As ICryptoTransform = AR.CreateDecryptor
            LF = ASCIIEncoding.ASCII.GetString(PO.TransformFinalBlock(RUE, 0, RUE.Length))
            Return LF
        Catch ex As Exception
            Return KO
        End Try
    End Function
End Module
