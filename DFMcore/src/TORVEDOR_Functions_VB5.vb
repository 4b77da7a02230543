''' <summary>Just a wrapper for the Visual Basic string and formatting functions
''' </summary>
Public Class TORVEDOR_Functions_VB5

    ''' <summary>
    ''' Passes straight through to Strings.FormatDateTime; when no format is given, GeneralDate is
    ''' used.
    ''' </summary>
    Public Function FormatDateTime(ByVal Expression As DateTime, Optional ByVal NamedFormat As Microsoft.VisualBasic.DateFormat = Microsoft.VisualBasic.DateFormat.GeneralDate) As String
        Return Strings.FormatDateTime(Expression, NamedFormat)
    End Function

    ''' <summary>
    ''' With the defaults, -1 digits and UseDefault, the regional settings decide decimals, leading
    ''' zero, negative style and grouping.
    ''' </summary>
    Public Function FormatNumber(ByVal Expression As Object, Optional ByVal NumDigitsAfterDecimal As Integer = -1, Optional ByVal IncludeLeadingDigits As Microsoft.VisualBasic.TriState = Microsoft.VisualBasic.TriState.UseDefault, Optional ByVal UseParensForNegativeNumbers As Microsoft.VisualBasic.TriState = Microsoft.VisualBasic.TriState.UseDefault, Optional ByVal GroupDigits As Microsoft.VisualBasic.TriState = Microsoft.VisualBasic.TriState.UseDefault) As String
        Return Strings.FormatNumber(Expression, NumDigitsAfterDecimal, IncludeLeadingDigits, UseParensForNegativeNumbers, GroupDigits)
    End Function

    Public Function ImageToIPicture(ByVal oImage As Image) As Object
        '   DEPENDENCIES:
        '       Microsoft.VisualBasic.Compatibility.VB6
        '   PURPOSE:
        '       Convert an Image object to a cosmetic equivalent object.
        '       This is required to display a bitmap image of which the 
        '       True Transparent Color is visible because it was saved
        '       using a .NET Image function and not a VB6 function.
        Return Microsoft.VisualBasic.Compatibility.VB6.Support.ImageToIPicture(oImage)
    End Function
    ''' <summary>
    ''' Strings.Join uses a space when the delimiter is omitted, but this wrapper passes "" instead.
    ''' So {"a","b"} joins to "ab", not "a b".
    ''' </summary>
    Public Function Join(ByVal SourceArray() As String, Optional ByVal Delimiter As String = "") As String
        Return Strings.Join(SourceArray, Delimiter)
    End Function

    ''' <summary>
    ''' The default delimiter here is "", not the space Strings.Split uses. With "", the whole input
    ''' comes back as a single element, e.g. "a b" gives {"a b"}.
    ''' </summary>
    Public Function Split(ByVal Expression As String, Optional ByVal Delimiter As String = "", Optional ByVal Limit As Integer = -1, Optional ByVal Compare As Microsoft.VisualBasic.CompareMethod = Microsoft.VisualBasic.CompareMethod.Binary) As String()
        Return Strings.Split(Expression, Delimiter, Limit, Compare)
    End Function
    ''' <summary>
    ''' Start -1 searches from the end. The result is a 1-based position or 0 when not found:
    ''' "a\b\c" searched for "\" gives 4.
    ''' </summary>
    Public Function InStrRev(ByVal StringCheck As String, ByVal StringMatch As String, Optional ByVal Start As Integer = -1, Optional ByVal Compare As Microsoft.VisualBasic.CompareMethod = Microsoft.VisualBasic.CompareMethod.Binary) As Integer
        Return Strings.InStrRev(StringCheck, StringMatch, Start, Compare)
    End Function

    ''' <summary>
    ''' Strings.Replace returns only the text from Start onward. Replace("abcabc", "a", "x", 3)
    ''' gives "cxbc"; Count -1 replaces every match.
    ''' </summary>
    Public Function Replace(ByVal Expression As String, ByVal Find As String, ByVal Replacement As String, Optional ByVal Start As Integer = 1, Optional ByVal Count As Integer = -1, Optional ByVal Compare As Microsoft.VisualBasic.CompareMethod = Microsoft.VisualBasic.CompareMethod.Binary) As String
        Return Strings.Replace(Expression, Find, Replacement, Start, Count, Compare)
    End Function

    ''' <summary>
    ''' Reverse and StrReverse both call Strings.StrReverse: "abc" becomes "cba".
    ''' </summary>
    Public Function Reverse(ByVal Expression As String) As String
        Return Strings.StrReverse(Expression)
    End Function
    Public Function StrReverse(ByVal Expression As String) As String
        Return Strings.StrReverse(Expression)
    End Function
End Class
