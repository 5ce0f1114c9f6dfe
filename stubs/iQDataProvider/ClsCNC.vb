' Stand-in for the iQDataProvider assembly: reads the .pro files that the IQOCRT32 stand-in
' writes (the format is described in stubs/IQOCRT32/clsTro.vb). Only the members i-Mask calls,
' written from its callers, and what IMaskAutozone needs of them.
Imports System.IO

''' <summary>One OCR word with its page (from 1) and its box in the page image's pixels.</summary>
Public Class clsCnCWord
    Public Property strWord As String
    Public Property PageNo As Integer
    Public Property Left As Integer
    Public Property Top As Integer
    Public Property Right As Integer
    Public Property Bottom As Integer
    ''' <summary>The OCR's confidence in the word, 0 to 100.</summary>
    Public Property Confidence As Integer
    ''' <summary>The word's line on its page, from 1 (for IMaskAutozone).</summary>
    Public Property Line As Integer
End Class

''' <summary>What is known of a loaded .pro file as a whole.</summary>
Public Class clsCncMetaData
    Public Property PageCount As Integer
End Class

Public Class ClsCNC
    ''' <summary>The words of the loaded file, in reading order page by page (for IMaskAutozone).</summary>
    Public ReadOnly Property Words As New List(Of clsCnCWord)
    Private ReadOnly dicRotation As New Dictionary(Of Integer, String)

    ''' <summary>
    ''' Loads a .pro file and returns its number of words, or -1 when it cannot be read or is not
    ''' a .pro file (then nothing stays loaded). The flag and the source ("OCR") choose nothing.
    ''' </summary>
    Public Function LoadPROFile(ByVal strFile As String, ByVal blnFlag As Boolean, ByVal strSource As String) As Integer
        Words.Clear()
        dicRotation.Clear()
        Try
            Dim strLines() As String = File.ReadAllLines(strFile)
            If strLines.Length = 0 OrElse strLines(0) <> "IMASKPRO" & vbTab & "1" Then Return -1
            For i As Integer = 1 To strLines.Length - 1
                Dim f() As String = strLines(i).Split(ChrW(9))
                If f(0) = "PAGE" AndAlso f.Length = 3 Then
                    dicRotation(Integer.Parse(f(1))) = Integer.Parse(f(2)).ToString()
                ElseIf f(0) = "WORD" AndAlso f.Length = 9 Then
                    Words.Add(New clsCnCWord With {.PageNo = Integer.Parse(f(1)), .Line = Integer.Parse(f(2)),
                        .Left = Integer.Parse(f(3)), .Top = Integer.Parse(f(4)), .Right = Integer.Parse(f(5)),
                        .Bottom = Integer.Parse(f(6)), .Confidence = Integer.Parse(f(7)), .strWord = f(8)})
                ElseIf strLines(i) <> "" Then
                    Throw New InvalidDataException("Bad .pro line " & (i + 1))
                End If
            Next
            Return Words.Count
        Catch ex As Exception
            Words.Clear()
            dicRotation.Clear()
            Return -1
        End Try
    End Function

    ''' <summary>The page's rotation in degrees ("0", "90", "180" or "270"); "0" when unknown.</summary>
    Public Function GetOreintation(ByVal intPage As Integer) As String
        Return If(dicRotation.ContainsKey(intPage), dicRotation(intPage), "0")
    End Function

    ''' <summary>The loaded file's metadata; i-Mask passes 2, and every mode gives the same.</summary>
    Public Function GetMetaData(ByVal intMode As Integer) As clsCncMetaData
        Return New clsCncMetaData With {.PageCount = dicRotation.Count}
    End Function
End Class
