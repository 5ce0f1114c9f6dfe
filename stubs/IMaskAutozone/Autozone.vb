' Stand-in for the IMaskAutozone assembly: finds the suspects of the chosen kinds among the
' words of a loaded .pro file. Only the members i-Mask calls, written from its callers.
'
' Each OCR line's words are joined with single spaces, and each kind's patterns are matched on
' that text, so a number that OCR split into words ("123-45" "-6789") is one suspect whose box
' spans those words. A suspect's confidence is its format score (100 when it fits every rule,
' lower when it has the shape but breaks a rule, or when only the context makes it likely) times
' the OCR confidence of its least sure word, over 100.
'
' Kinds (codes as i-Mask passes them), in the US form (threshold "001") or UK form ("044"):
'  1 US social security number 123-45-6789 (ValidateSSN's rules: area 001-728 or 750-772,
'    group 01-99, separators both "-", " " or "."; breaking one, or no separators, scores 50).
'    UK national insurance number AB 12 34 56 C (prefix letters as allocated, else 50).
'  2 US federal employer ID 12-3456789 (an IRS-assigned prefix, else 50).
'    UK VAT number GB 123 4567 89 (HMRC's mod-97 check, else 50).
'  4 US ZIP code after a state code or a "ZIP" label (100), or any ZIP+4 12345-6789 (90).
'    UK postcode SW1A 1AA (inward letters other than C I K M O V, else 50).
'  5 US telephone (555) 234-5678, 555.234.5678, +1 555 234 5678 (area and exchange start with
'    2-9, else 50). UK telephone 020 7946 0958, +44 7700 900123 (10 or 11 digits; a 04 or 06
'    range scores 50).
'  6 website: with http(s):// or www. (100), or a bare domain under a common top-level (80).
'  7 e-mail address (50 when the part before "@" has a leading, trailing or double dot).
'  8 name and address, the same in both forms: what follows a "Name:" or "Address:" label up to
'    the next label or the line's end (90); a title (Mr, Mrs, Ms, Miss, Dr) and the capitalised
'    words after it (80); a house number, one to three capitalised words and a street word such
'    as Street, Road, Ave or Close (80).
'  9 age and date of birth: the date after "DOB", "D.O.B.", "Date of Birth", "Birth Date" or
'    "Born" (100, 50 for an impossible date); the number after "Age" (0-120, else 50), or
'    "45 years old" (90); any other date (70, 35 for an impossible one). Numeric dates read
'    month first in the US form and day first in the UK form; "5 May 1980" and "May 5, 1980"
'    are read in both.
' 10 credit card number of 13 to 19 digits, in groups of four or as Amex 4-6-5 (Luhn check,
'    else 50); the same in both forms.
Imports System.Linq
Imports System.Text.RegularExpressions
Imports iQDataProvider

Namespace IMaskAutozone
    Public Class Autozone
        Public CNC As ClsCNC

        ' A separator inside a number; OCR may split the number into words around it.
        Private Const SEP As String = "(?:\s?[-.]\s?|\s)"
        Private Const NUMDATE As String = "(?<!\d)(?<m1>\d{1,2})(?<s>[/.-])(?<m2>\d{1,2})\k<s>(?<yr>\d{4}|\d{2})(?!\d)"
        Private Const MONTHS As String = "jan|feb|mar|apr|may|jun|jul|aug|sep|oct|nov|dec"
        Private Const TEXTDATE As String = "(?i)\b(?:(?<day>\d{1,2})\s(?<mon>" & MONTHS & ")[a-z]*\.?,?\s(?<yr>\d{4})|(?<mon>" & MONTHS & ")[a-z]*\.?\s(?<day>\d{1,2}),?\s(?<yr>\d{4}))\b"

        Private Class Hit
            Public Start, Length, Score As Integer
        End Class

        ''' <summary>
        ''' Returns the suspects of the kinds that strFields names (codes as strings, unused
        ''' slots Nothing), in reading order, each as a word whose box spans the words it covers,
        ''' with its confidence at the same index. Status is "S" and Flag "Y" or "N" (suspects
        ''' found or not) when it ran; with no CNC loaded, Status is "F" and Flag Nothing.
        ''' </summary>
        Public Function GetSuspectFormats(ByVal strFields() As String, ByVal strThreshold As String) As clsStruct.RetStructF3
            Dim ret As New clsStruct.RetStructF3
            ret.Words = New List(Of clsCnCWord)
            ret.ConfidenceLevelofSuspect = New List(Of Integer)
            ret.Status = "F"
            If CNC Is Nothing Then Return ret
            Dim blnUK As Boolean = (strThreshold = "044")
            Dim lstKinds As List(Of Integer) = (From s In strFields Where s IsNot Nothing AndAlso IsNumeric(s) Select CInt(s)).Distinct().ToList()

            Dim lstFound As New List(Of Tuple(Of clsCnCWord, Integer))
            For Each grpLine In CNC.Words.GroupBy(Function(w) w.PageNo & "." & w.Line)
                Dim lstWords As List(Of clsCnCWord) = grpLine.ToList()
                Dim intStart(lstWords.Count - 1) As Integer
                Dim strText As String = ""
                For i As Integer = 0 To lstWords.Count - 1
                    If i > 0 Then strText &= " "
                    intStart(i) = strText.Length
                    strText &= lstWords(i).strWord
                Next
                For Each intKind As Integer In lstKinds
                    ' Of a kind's hits that overlap, the best scored one is kept.
                    Dim lstTaken As New List(Of Hit)
                    For Each h As Hit In FindHits(intKind, strText, blnUK).OrderByDescending(Function(x) x.Score)
                        If lstTaken.Any(Function(t) t.Start < h.Start + h.Length AndAlso h.Start < t.Start + t.Length) Then Continue For
                        lstTaken.Add(h)
                        Dim covered = Enumerable.Range(0, lstWords.Count).Where(Function(i) intStart(i) < h.Start + h.Length AndAlso h.Start < intStart(i) + lstWords(i).strWord.Length).Select(Function(i) lstWords(i)).ToList()
                        Dim intConf As Integer = CInt(Math.Round(h.Score * covered.Min(Function(w) w.Confidence) / 100.0))
                        lstFound.Add(Tuple.Create(New clsCnCWord With {.PageNo = lstWords(0).PageNo, .Line = lstWords(0).Line,
                            .Left = covered.Min(Function(w) w.Left), .Top = covered.Min(Function(w) w.Top),
                            .Right = covered.Max(Function(w) w.Right), .Bottom = covered.Max(Function(w) w.Bottom),
                            .Confidence = intConf, .strWord = strText.Substring(h.Start, h.Length).Replace("*", "")}, h.Start))
                    Next
                Next
            Next

            ' Reading order: by page, line and place in the line (OrderBy keeps ties in kind order).
            For Each t In lstFound.OrderBy(Function(x) x.Item1.PageNo).ThenBy(Function(x) x.Item1.Line).ThenBy(Function(x) x.Item2)
                ret.Words.Add(t.Item1)
                ret.ConfidenceLevelofSuspect.Add(t.Item1.Confidence)
            Next
            ret.NoOfieldsSuspects = ret.Words.Count
            ret.Status = "S"
            ret.Flag = If(ret.Words.Count > 0, "Y", "N")
            Return ret
        End Function

        ''' <summary>The hits of one kind in a line's text, with their format scores.</summary>
        Private Function FindHits(ByVal intKind As Integer, ByVal strText As String, ByVal blnUK As Boolean) As List(Of Hit)
            Dim hits As New List(Of Hit)
            Select Case intKind
                Case 1
                    If blnUK Then
                        Scan(hits, strText, "(?<![A-Z0-9])(?<p>[A-Z]{2})\s?\d{2}\s?\d{2}\s?\d{2}\s?[A-D](?![A-Za-z0-9])",
                             Function(m) If("DFIQUV".Contains(m.Groups("p").Value(0)) OrElse "DFIOQUV".Contains(m.Groups("p").Value(1)) OrElse
                                            {"BG", "GB", "KN", "NK", "NT", "TN", "ZZ"}.Contains(m.Groups("p").Value), 50, 100))
                    Else
                        Scan(hits, strText, "(?<!\d)\d{3}" & SEP & "\d{2}" & SEP & "\d{4}(?!\d)|(?<!\d)\d{9}(?!\d)",
                             Function(m) If(ValidSSN(Regex.Replace(m.Value, "\s?([-.])\s?", "$1")), 100, 50))
                    End If
                Case 2
                    If blnUK Then
                        Scan(hits, strText, "(?<![A-Z0-9])GB\s?(?<d>\d{3}\s?\d{4}\s?\d{2})(?!\d)", Function(m) If(ValidVat(m.Groups("d").Value.Replace(" ", "")), 100, 50))
                    Else
                        Scan(hits, strText, "(?<![\d-])(?<p>\d{2})\s?-\s?\d{7}(?![\d-])",
                             Function(m) If({"00", "07", "08", "09", "17", "18", "19", "28", "29", "49", "69", "70", "78", "79", "89", "96", "97"}.Contains(m.Groups("p").Value), 50, 100))
                    End If
                Case 4
                    If blnUK Then
                        Scan(hits, strText, "(?<![A-Z0-9])(?<o>[A-Z]{1,2}\d[A-Z\d]?)\s?\d(?<i>[A-Z]{2})(?![A-Za-z0-9])",
                             Function(m) If("QVX".Contains(m.Value(0)) OrElse m.Groups("i").Value.IndexOfAny("CIKMOV".ToCharArray()) >= 0, 50, 100))
                    Else
                        Scan(hits, strText, "\b(?:A[KLRZ]|C[AOT]|D[CE]|FL|GA|HI|I[ADLN]|K[SY]|LA|M[ADEINOST]|N[CDEHJMVY]|O[HKR]|PA|RI|S[CD]|T[NX]|UT|V[AT]|W[AIVY])\.?,?\s(?<v>\d{5})(?![\d-])", Function(m) 100)
                        Scan(hits, strText, "(?i)\bzip(?:\s?code)?\s?:?\s?(?<v>\d{5})(?![\d-])", Function(m) 100)
                        Scan(hits, strText, "(?<!\d)\d{5}\s?-\s?\d{4}(?!\d)", Function(m) 90)
                    End If
                Case 5
                    If blnUK Then
                        Scan(hits, strText, "(?<![\d+])(?:\+44\s?(?:\(0\)\s?)?|\(?0)[\d\s()-]{8,14}\d(?!\d)", AddressOf UKPhoneScore)
                    Else
                        Scan(hits, strText, "(?<![\d+])(?:\+?1[\s.-]?)?(?:\((?<a>\d{3})\)|(?<a>\d{3}))\s?[.-]?\s?(?<e>\d{3})" & SEP & "?\d{4}(?!\d)",
                             Function(m) If(m.Groups("a").Value(0) >= "2"c AndAlso m.Groups("e").Value(0) >= "2"c, 100, 50))
                    End If
                Case 6
                    Scan(hits, strText, "(?i)(?<![@\w.-]|@\s)(?:(?<w>(?:https?://|www\.)[^\s,;]+)|[a-z0-9-]+(?:\.[a-z0-9-]+)*\.(?:com|org|net|edu|gov|info|biz|io|us|uk)(?![\w@-])(?:/[^\s,;]*)?)(?<![.)])",
                         Function(m) If(m.Groups("w").Success, 100, 80))
                Case 7
                    Scan(hits, strText, "(?i)(?<![\w.%+-])(?<l>[\w.%+-]+)\s?@\s?[a-z0-9-]+(?:\.[a-z0-9-]+)*\.[a-z]{2,}(?![\w-])",
                         Function(m) If(m.Groups("l").Value.StartsWith(".") OrElse m.Groups("l").Value.EndsWith(".") OrElse m.Groups("l").Value.Contains(".."), 50, 100))
                Case 8
                    Scan(hits, strText, "(?i)\b(?:name|address|addr\.?)\s?:\s?(?<v>[^\s:].*?)(?=\s\S+:|$)", Function(m) 90)
                    Scan(hits, strText, "\b(?:Mr|Mrs|Ms|Miss|Dr)\.?\s[A-Z][a-z'-]+(?:\s[A-Z][a-z'.-]*)*", Function(m) 80)
                    Scan(hits, strText, "\b\d{1,5}[A-Za-z]?\s(?:[A-Z][a-z]+\s){1,3}(?:Street|St|Avenue|Ave|Road|Rd|Boulevard|Blvd|Lane|Ln|Drive|Dr|Court|Ct|Way|Place|Pl|Close|Crescent|Gardens|Square|Terrace)\b\.?", Function(m) 80)
                Case 9
                    For Each strDate As String In {NUMDATE, TEXTDATE}
                        Scan(hits, strText, "(?i)\b(?:DOB|D\.O\.B\.?|Date\sof\sBirth|Birth\s?Date|Born)\s?:?\s?(?<v>" & strDate & ")", Function(m) If(ValidDate(m, blnUK), 100, 50))
                        Scan(hits, strText, strDate, Function(m) If(ValidDate(m, blnUK), 70, 35))
                    Next
                    Scan(hits, strText, "(?i)\bAged?\s?:?\s?(?<v>\d{1,3})(?!\d|[/.-]\d)", Function(m) If(CInt(m.Groups("v").Value) <= 120, 100, 50))
                    Scan(hits, strText, "(?i)\b\d{1,3}\s(?:years?|yrs?)\sold\b", Function(m) 90)
                Case 10
                    Scan(hits, strText, "(?<!\d)(?:\d{4}(?:" & SEP & "?\d{4}){2}" & SEP & "?\d{1,7}|3[47]\d{2}" & SEP & "?\d{6}" & SEP & "?\d{5})(?!\d)",
                         Function(m) If(Luhn(Regex.Replace(m.Value, "\D", "")), 100, 50))
            End Select
            Return hits
        End Function

        ''' <summary>Adds a hit for each match (its group "v" when it has one) that scores above 0.</summary>
        Private Sub Scan(ByVal hits As List(Of Hit), ByVal strText As String, ByVal strPattern As String, ByVal fnScore As Func(Of Match, Integer))
            For Each m As Match In Regex.Matches(strText, strPattern)
                Dim g As Group = If(m.Groups("v").Success, m.Groups("v"), m.Groups(0))
                Dim intScore As Integer = fnScore(m)
                If intScore > 0 Then hits.Add(New Hit With {.Start = g.Index, .Length = g.Length, .Score = intScore})
            Next
        End Sub

        ''' <summary>FrmIMask_Head's ValidateSSN rules on "123-45-6789" (11 characters).</summary>
        Private Function ValidSSN(ByVal strSSN As String) As Boolean
            If strSSN.Length <> 11 OrElse strSSN(3) <> strSSN(6) OrElse Not "- .".Contains(strSSN(3)) Then Return False
            Dim intArea As Integer = CInt(strSSN.Substring(0, 3)), intGroup As Integer = CInt(strSSN.Substring(4, 2))
            Return ((intArea > 0 AndAlso intArea < 729) OrElse (intArea > 749 AndAlso intArea < 773)) AndAlso intGroup > 0
        End Function

        ''' <summary>HMRC's check of a 9-digit VAT number: weights 8 to 2 on the first seven digits,
        ''' plus the last two, is a multiple of 97 (or is after adding 55).</summary>
        Private Function ValidVat(ByVal strDigits As String) As Boolean
            Dim intSum As Integer = CInt(strDigits.Substring(7))
            For i As Integer = 0 To 6
                intSum += CInt(Val(strDigits(i))) * (8 - i)
            Next
            Return intSum Mod 97 = 0 OrElse (intSum + 55) Mod 97 = 0
        End Function

        ''' <summary>100 for a UK number of 10 or 11 digits (national form), 50 in the unused 04 and 06
        ''' ranges, 0 (no hit) for any other length.</summary>
        Private Function UKPhoneScore(ByVal m As Match) As Integer
            Dim strDigits As String = Regex.Replace(m.Value, "\D", "")
            If strDigits.StartsWith("44") Then strDigits = "0" & strDigits.Substring(If(strDigits.StartsWith("440"), 3, 2))
            If strDigits.Length < 10 OrElse strDigits.Length > 11 Then Return 0
            Return If(strDigits(1) = "4"c OrElse strDigits(1) = "6"c, 50, 100)
        End Function

        ''' <summary>Whether a NUMDATE or TEXTDATE match is a real date, not after this year.</summary>
        Private Function ValidDate(ByVal m As Match, ByVal blnUK As Boolean) As Boolean
            Dim intMonth, intDay As Integer
            If m.Groups("mon").Success Then
                intMonth = MONTHS.Split("|"c).ToList().IndexOf(m.Groups("mon").Value.ToLower()) + 1
                intDay = CInt(m.Groups("day").Value)
            Else
                intMonth = CInt(m.Groups(If(blnUK, "m2", "m1")).Value)
                intDay = CInt(m.Groups(If(blnUK, "m1", "m2")).Value)
            End If
            Dim intYear As Integer = CInt(m.Groups("yr").Value)
            If intYear < 100 Then intYear += 2000
            If m.Groups("yr").Value.Length = 4 AndAlso (intYear < 1900 OrElse intYear > Date.Today.Year) Then Return False
            Return intMonth >= 1 AndAlso intMonth <= 12 AndAlso intDay >= 1 AndAlso intDay <= Date.DaysInMonth(intYear, intMonth)
        End Function

        ''' <summary>The Luhn check of a card number's digits.</summary>
        Private Function Luhn(ByVal strDigits As String) As Boolean
            Dim intSum As Integer = 0
            For i As Integer = 0 To strDigits.Length - 1
                Dim d As Integer = CInt(Val(strDigits(strDigits.Length - 1 - i))) * If(i Mod 2 = 1, 2, 1)
                intSum += If(d > 9, d - 9, d)
            Next
            Return intSum Mod 10 = 0
        End Function
    End Class
End Namespace
