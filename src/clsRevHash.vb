' Keeps a string-keyed table of "*"-separated values with add, look-up, count, blank and rewrite
' operations. No entry is ever removed: DeleteFromHash and RemoveFromHash only blank values, so
' keys stay present and SetProHashTable won't re-add them. ModifyHash keeps the old first four
' fields when the new width and height exceed the old by fixed amounts. Errors are logged through
' ErrorLog with the method's name, and functions then return their default result.
Imports System
Imports System.Math
Imports System.Collections
Imports System.Drawing.Color
Imports Microsoft.Win32

Public Class clsRevHash
    Dim RevHT As New Hashtable
    Public SortedArry() As String
 
    ''' <summary>
    ''' Adds only when the key is new; no duplicate-value check is made.
    ''' </summary>
    Public Sub SetProHashTable(ByVal Key As String, ByVal Data As String)
        Try
            If RevHT.Contains(Key) = False Then
                RevHT.Add(Key, Data.ToString)
            End If
        Catch ex As Exception
            ErrorLog(ex, "SetProHashTable")
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing, not "", when the key is absent or an error was logged.
    ''' </summary>
    Public Function GetCoordies(ByVal SearchKey As String) As String
        Try
            If RevHT.Contains(SearchKey) = True Then
                For Each hashElem As DictionaryEntry In RevHT
                    If hashElem.Key.ToString = SearchKey Then
                        Return hashElem.Value.ToString
                    End If
                Next
            End If
        Catch ex As Exception
            ErrorLog(ex, "GetCoordies")
        End Try
    End Function

   ''' <summary>
   ''' Blanks one matching non-blank entry per pass, restarting enumeration each time because
   ''' blanking invalidates it. CntHash only bounds the loop, and Found ends it once no match
   ''' remains. Keys "A*1", "A*2" and "B*1" with RemoveKey "A" give CntHash 3, two blanking passes,
   ''' then a pass with no match.
   ''' </summary>
   Public Sub RemoveFromHash(ByVal RemoveKey As String)
        Try
            Dim CntHash As Integer = GetValidHashCount(RemoveKey)
            While CntHash > 0
                Dim Found As Boolean = False
                For Each hashElem As DictionaryEntry In RevHT
                    If (hashElem.Key.ToString.Contains(RemoveKey) = True) And (hashElem.Value.ToString <> "") Then
                        DeleteFromHash(hashElem.Key.ToString)
                        CntHash = CntHash - 1
                        Found = True
                        Exit For
                    End If
                Next
                If Found = False Then Exit While
            End While
        Catch ex As Exception
            ErrorLog(ex, "RemoveFromHash")
        End Try
    End Sub
    Public Function GetHashCount(ByVal SubKey As String, ByVal AllKey As Boolean) As Integer
        Try
            Dim CntHash As Integer = 0
            If AllKey = True Then
                Return RevHT.Count
            Else
                For Each hashElem As DictionaryEntry In RevHT
                    If hashElem.Key.ToString.Contains(SubKey) = True Then
                        CntHash = CntHash + 1
                    End If
                Next
            End If
            Return CntHash
        Catch ex As Exception
            ErrorLog(ex, "GetHashCount")
        End Try
    End Function
  ''' <summary>
  ''' Counts every entry whose value isn't blank, whatever its key.
  ''' </summary>
  Public Function GetValidHashCount(ByVal SubKey As String) As Integer
        Try
            Dim CntHash As Integer = 0
            For Each hashElem As DictionaryEntry In RevHT
                If hashElem.Value.ToString <> "" Then
                    CntHash = CntHash + 1
                End If
            Next
            Return CntHash
        Catch ex As Exception
            ErrorLog(ex, "GetValidHashCount")
        End Try
    End Function
    ''' <summary>
    ''' Blanks the value but keeps the key; Exit For leaves before the modified table's enumerator
    ''' advances and throws.
    ''' </summary>
    Public Sub DeleteFromHash(ByVal DelKey As String)
        Try
            If RevHT.Contains(DelKey) = True Then
                For Each hashElem As DictionaryEntry In RevHT
                    If hashElem.Key.ToString = DelKey Then ' instead of contains used = operator 
                        RevHT(DelKey) = ""
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            ErrorLog(ex, "DeleteFromHash")
        End Try
    End Sub

    ''' <summary>
    ''' Needs at least four fields in the old value and six in the new, parsed with the current
    ''' culture; otherwise the error is logged and nothing changes.
    ''' </summary>
    Public Sub ModifyHash(ByVal ModifyKey As String, ByVal ModifyValue As String)
        Try
            If RevHT.Contains(ModifyKey) = True Then
                For Each hashElem As DictionaryEntry In RevHT
                    If hashElem.Key.ToString = ModifyKey Then
                        Dim strOldFields As String() = RevHT.Item(ModifyKey).ToString.Split(CChar("*"))
                        Dim strNewFields As String() = ModifyValue.Split(CChar("*"))
                        ' Widths are rounded by Math.Round and heights by the Integer conversion;
                        ' both round halves to even.
                        Dim intOldWidth As Integer = Math.Round(Double.Parse(strOldFields(2)) - Double.Parse(strOldFields(0)), 0)
                        Dim intNewWidth As Integer = Math.Round(Double.Parse(strNewFields(2)) - Double.Parse(strNewFields(0)), 0)
                        Dim intOldHeight As Integer = Double.Parse(strOldFields(3)) - Double.Parse(strOldFields(1))
                        Dim intNewHeight As Integer = Double.Parse(strNewFields(3)) - Double.Parse(strNewFields(1))
                        Dim TmpModifyValue As String = ""

                        ' Old "0*0*100*50*a*b" and new "-4*-14*104*64*c*d" give widths 100 and 108
                        ' and heights 50 and 78. The differences are exactly 8 and 28, so
                        ' "0*0*100*50*c*d" is stored.
                        If (intNewHeight - intOldHeight = 28 And intNewWidth - intOldWidth = 8) Then
                            TmpModifyValue = strOldFields(0) & "*" & strOldFields(1) & "*" & strOldFields(2) & "*" & strOldFields(3) & "*" & strNewFields(4) & "*" & strNewFields(5)
                        Else
                            TmpModifyValue = strNewFields(0) & "*" & strNewFields(1) & "*" & strNewFields(2) & "*" & strNewFields(3) & "*" & strNewFields(4) & "*" & strNewFields(5)
                        End If
                        RevHT.Item(ModifyKey) = TmpModifyValue
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            ErrorLog(ex, "ModifyHash")
        End Try
    End Sub

 End Class
