Imports System.Text.RegularExpressions

Public Class OffsetInfo
    Public Property quantity As Integer
    Public Property direction As Integer
    Public Property mode As String
End Class

Public Class SerialNumber

    ''' <summary>
    ''' Sets resultDate only on a match and leaves it unchanged otherwise. serialnumber must not be
    ''' Nothing, since Regex.IsMatch throws on null input.
    ''' </summary>
    Public Shared Function tryParseSerial(serialnumber As String, ByRef resultDate As DateTime) As Boolean

        ' The year is the latest one not after the current year whose value mod 21 equals the year
        ' code's index. In 2025 (2025 mod 21 = 9), "J" (index 0) gives 2016.
        Dim CurrentYear As Integer = DateTime.Now.Year

        Dim CurrentMonth As Integer

        Dim MonthCodes() As String = {"A", "B", "C", "D", "E", "F", "H", "J", "K", "L", "M", "N"}

        ' Once V becomes W, every year letter the pattern accepts is in this list, so the index is
        ' never -1.
        Dim YearCodes() As String = {"J", "K", "L", "M", "N", "P", "R", "S", "T", "U", "W", "X", "Y", "Z", "A", "B", "C", "D", "E", "F", "H"}

        'NOTE: this functions has limitations in the year range due to its algorithm on getting the year.
        '1: the range depends on the algorithm that calculates year codes (d) variable
        'supported format: "CRENX", "CRENX-xxxx", "CRENX-Fxxx","-" is optional(string)
        If Regex.IsMatch(serialnumber, "^[A-Z]R[ABCDEFHJKLMNPRSTUVWXYZ][ABCDEFHJKLMNX][\-]?[F0-9][0-9]{3}$", RegexOptions.IgnoreCase) OrElse Regex.IsMatch(serialnumber, "^[A-Z]R[ABCDEFHJKLMNPRSTUVWXYZ][ABCDEFHJKLMNX]$", RegexOptions.IgnoreCase) Then

            Dim code_year As String = serialnumber.Substring(2, 1).ToUpper 'get the year code

            Dim code_month As String = serialnumber.Substring(3, 1).ToUpper 'get the month code

            code_year = code_year.Replace("V", "W") 'bug fix for letter V changed to W

            'check for special case of serial number lookup: exceptions to rules. serial number CRENX-FXXX to CRENA-FXXX
            If code_month = "X" Then code_month = "A" 'bug fix for letter X changed to A

            'get the year based on FordEngineDateCode: (d-((d-b) modulus 21)) 'get year from code
            CurrentYear -= (21 - Array.IndexOf(YearCodes, code_year) + CurrentYear Mod 21) Mod 21

            'getting the month code from array
            CurrentMonth = 1 + Array.IndexOf(MonthCodes, code_month)

            ' The day is always 1. The month is always 1 to 12 because X becomes A.
            resultDate = New DateTime(CurrentYear, CurrentMonth, 1) 'returns the full result

            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function isValidSerial(serialNumber As String) As Boolean
        'notes: word length 10, X represent 10th month
        'supported format: "AAABXCDDDD" no dashed
        'depleated X represent 10th month
        'A: Make code 3 letters
        'B: Month Code 1 letter
        'C: YEAR decade 1 digit (within 20's period). 0-9 for 10 years, F= year >2020
        'D: count number 4 digit alpha numeric. 1000 cars per month
        serialNumber = serialNumber.ToUpper.Trim.Replace("-", String.Empty)
        ' Dashes are removed anywhere, then exactly 8 characters must remain. For example,
        ' "CREN-1234" passes.
        Return Regex.IsMatch(serialNumber, "^[A-Z]{3}[A-FHJ-NX]{1}[F0-9]{1}[0-9]{3}$")
    End Function

    Private Shared Function clean(text As String) As String
        If text IsNot Nothing Then
            Return text.Trim.ToUpper
        Else
            Return String.Empty
        End If
    End Function
End Class
