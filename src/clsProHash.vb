' Keeps an in-memory table of string entries whose values are "*"-separated fields, and lets
' callers add, look up, blank, rewrite, count, order and export them. HashArray expects each key
' to start with a number before its first "*". Entries come in through SetProHashTable or
' ReadTempXml, and both skip keys already present. DeleteFromHash blanks a value but keeps its
' key, so HashArray skips the entry while the key still blocks re-adding. FillDataSet fills the
' shared DS and HashArray fills the shared SortedArry. Most methods log exceptions through
' ErrorLog and fall back to the default result; ProHashClear and ReadTempXml's file read are not
' wrapped.
Imports System
Imports System.IO
Imports System.Math
Imports System.Collections.Generic
Imports System.Collections
Imports System.Data
Imports System.Drawing.Color
Imports System.Xml
Imports Microsoft.Win32
Public Class clsProHash
  
    Dim ProHT As New Hashtable
    ''' <summary>
    ''' Reused by FillDataSet, which clears and resets it on every call, so a previously returned
    ''' reference sees its contents replaced.
    ''' </summary>
    Public DS As New DataSet
    ''' <summary>
    ''' Filled by HashArray; trailing slots stay Nothing when some key prefixes fall outside 0 to
    ''' 100.
    ''' </summary>
    Public SortedArry() As String
    ''' <summary>
    ''' Adds only when the exact key is new and CheckData finds no other entry with the same "*"
    ''' suffix holding the same value; otherwise the call does nothing.
    ''' </summary>
    Public Sub SetProHashTable(ByVal Key As String, ByVal Data As String)
        Try
            If ProHT.Contains(Key) = False Then
                If CheckData(Key, Data) = False Then
                    ProHT.Add(Key, Data.ToString)
                End If
            End If
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' CheckKey runs from the key's first "*" to its end, so "2*Name" gives "*Name", and an
    ''' existing "1*Name" holding the identical value makes this return True. An empty table returns
    ''' False without computing CheckKey. A key without "*" makes Substring throw on the first
    ''' entry; the error is logged and False is returned, so the add still happens.
    ''' </summary>
    Private Function CheckData(ByVal Key As String, ByVal Data As String) As Boolean
        Try

            For Each hashElem As DictionaryEntry In ProHT
                Dim CheckKey As String = Key.Substring(Key.IndexOf("*"), Key.Length - Key.IndexOf("*"))
                If hashElem.Key.ToString.Contains(CheckKey) = True Then
                    If hashElem.Value.ToString = Data.ToString Then
                        Return True
                    End If
                End If
            Next
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Returns the value stored under the exact key, or "" when the key is absent or an error was
    ''' logged.
    ''' </summary>
    Public Function GetCoordies(ByVal SearchKey As String) As String
        GetCoordies = ""
        Try
            If ProHT.Contains(SearchKey) = True Then
                For Each hashElem As DictionaryEntry In ProHT
                    If hashElem.Key.ToString = SearchKey Then
                        Return hashElem.Value.ToString
                    End If
                Next
            End If
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Matches by substring on both sides and is True if any key contains IsContainsKey while its
    ''' value contains Data. An empty Data matches every value, blanked ones included. Returns False
    ''' after a logged error.
    ''' </summary>
    Public Function IsHashContains(ByVal IsContainsKey As String, ByVal Data As String) As Boolean
        Try
            Dim ReturnVal As Boolean = False
            For Each hashElem As DictionaryEntry In ProHT
                If hashElem.Key.ToString.Contains(IsContainsKey.ToString) = True Then
                    If hashElem.Value.ToString.Contains(Data.ToString) = True Then
                        ReturnVal = True
                    End If
                End If
            Next
            Return ReturnVal
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Collects the keys that contain ArrayKey and have a non-blank value, then orders them by the
    ''' integer before the first "*". MyArr is sized from GetHashCount, which also counts blanked
    ''' entries, and is then shrunk to the non-blank count.
    ''' </summary>
    Public Sub HashArray(ByVal ArrayKey As String)
        Try
            Dim MyArr() As String
            Dim CntHash As Integer = GetHashCount(ArrayKey, False) '(known field) get count of Modified manual fields using hash table
            Dim CntInd As Integer = 0
            Dim CntValidHas As Integer = 0
            If CntHash > 0 Then
                ReDim MyArr(CntHash - 1)    'add CntHash -1 to remove index 0 as it is empty because it cannot contain zero as key coz every key with *0* with string 'hash' gets added 
                For Each hashElem As DictionaryEntry In ProHT
                    If (hashElem.Key.ToString.Contains(ArrayKey.ToString) = True) And (hashElem.Value.ToString <> "") Then
                        MyArr(CntValidHas) = hashElem.Key.ToString()
                        CntValidHas = CntValidHas + 1
                    End If
                Next
            End If

            ' When nothing matched, this leaves MyArr as an empty array, so SortedArry also ends
            ' up empty.
            ReDim Preserve MyArr(CntValidHas - 1)
            Array.Sort(MyArr)
            ReDim SortedArry(MyArr.Length - 1)

            ' Array.Sort gives string order, so "1*c", "10*a", "2*b" stay in that order. This pass
            ' over k = 0 to 100 then emits "1*c", "2*b", "10*a", keeping string order only among
            ' equal prefixes. Prefixes outside 0 to 100 are never copied. A prefix CInt can't
            ' parse throws, leaving SortedArry partly filled.
            For k As Integer = 0 To 100
                For Each itm As String In MyArr
                    Dim strKeyParts() As String = itm.Split("*", 2, StringSplitOptions.RemoveEmptyEntries)
                    If k = CInt(strKeyParts(0)) Then
                        SortedArry(CntInd) = itm
                        CntInd = CntInd + 1
                    End If
                Next
            Next
         
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the fifth "*" field of the exact key's value as an integer, so "10*20*110*60*85*x"
    ''' gives 85. A missing key gives 0. A value with fewer than five fields, or a non-numeric
    ''' field, also gives 0 after a logged error.
    ''' </summary>
    Public Function GetConfid(ByVal ArrayKey As String) As Integer

        Try
            If ProHT.Contains(ArrayKey) = True Then
                For Each hashElem As DictionaryEntry In ProHT
                    If hashElem.Key.ToString = ArrayKey Then   ' 15 Sep 10 for HA or HB
                        Dim ConfArr() As String = hashElem.Value.ToString.Split(CChar("*"))
                        Return CInt(ConfArr(4))
                    End If
                Next
            End If
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' With AllKey True returns the total entry count; otherwise counts keys containing SubKey,
    ''' blanked entries included. Returns 0 after a logged error.
    ''' </summary>
    Public Function GetHashCount(ByVal SubKey As String, ByVal AllKey As Boolean) As Integer
        Try
            Dim CntHash As Integer = 0
            If AllKey = True Then
                Return ProHT.Count
            Else
                For Each hashElem As DictionaryEntry In ProHT
                    If hashElem.Key.ToString.Contains(SubKey) = True Then
                        CntHash = CntHash + 1
                    End If
                Next
            End If
            Return CntHash
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Blanks the value instead of removing the key, so the key still stops SetProHashTable and
    ''' ReadTempXml from re-adding it while HashArray skips it.
    ''' </summary>
    Public Sub DeleteFromHash(ByVal DelKey As String)
        Try
            If ProHT.Contains(DelKey) = True Then
                For Each hashElem As DictionaryEntry In ProHT
                    If hashElem.Key.ToString = DelKey Then ' instead of contains used = operator 
                        ProHT(DelKey) = ""
                        ' Assigning into ProHT invalidates the running enumerator, so the loop
                        ' must end here before it advances and throws.
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Removes every entry whose key contains RemoveKey, such as all of one document's entries.
    ''' </summary>
    Public Sub RemoveFromHash(ByVal RemoveKey As String)
        Try
            ' Enumerates a copy so that Remove on ProHT doesn't break the loop; matching is by
            ' substring, so "Doc1" also removes keys belonging to "Doc10".
            For Each hashElem As DictionaryEntry In New Hashtable(ProHT)
                If hashElem.Key.ToString.Contains(RemoveKey) = True Then
                    ProHT.Remove(hashElem.Key)
                End If
            Next
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the value only when the old value has at least five "*" fields and the new one has
    ''' exactly six; otherwise nothing changes.
    ''' </summary>
    Public Sub ModifyHash(ByVal ModifyKey As String, ByVal ModifyValue As String)
        Try
            If ProHT.Contains(ModifyKey) = True Then
                For Each hashElem As DictionaryEntry In ProHT
                    If hashElem.Key.ToString = ModifyKey Then ' instead of contains used = operator 
                        Dim strOldFields As String() = ProHT.Item(ModifyKey).ToString.Split(CChar("*"))
                        Dim strNewFields As String() = ModifyValue.Split(CChar("*"))
                        If (strOldFields.Length > 4 And strNewFields.Length = 6) Then    ' condition for "Target" adjustment
                            Dim TmpModifyValue As String = ""
                            If (AnnotationSelected = False) Then    ' case where annotation is there and save and move to next arrow key actuation is done
                                ' Old "1*2*3*4*50*a" with new "9*9*9*9*70*b" gives "1*2*3*4*70*b".
                                TmpModifyValue = strOldFields(0) & "*" & strOldFields(1) & "*" & strOldFields(2) & "*" & strOldFields(3) & "*" & strNewFields(4) & "*" & strNewFields(5) 
                            Else
                                TmpModifyValue = strNewFields(0) & "*" & strNewFields(1) & "*" & strNewFields(2) & "*" & strNewFields(3) & "*" & strNewFields(4) & "*" & strNewFields(5)
                            End If
                            ProHT.Item(ModifyKey) = TmpModifyValue
                            ' Stops before the changed table's enumerator advances.
                            Exit For
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Empties only the store; DS and SortedArry keep their last contents.
    ''' </summary>
    Public Sub ProHashClear()
        ProHT.Clear()
    End Sub

    ''' <summary>
    ''' Copies entries whose key contains strFileXml into a Key/Value table, dropping each value's
    ''' last "*" field. Returns Nothing after a logged error.
    ''' </summary>
    Public Function FillDataSet(ByVal strFileXml As String) As DataSet
        Dim XmlDataTable As DataTable
        Try
            Dim dr As DataRow
            XmlDataTable = New DataTable("HashTable")
            XmlDataTable.Columns.Add("Key")
            XmlDataTable.Columns.Add("Value")
            If ProHT.Count > 0 Then
                For Each hashElem As DictionaryEntry In ProHT
                    If hashElem.Key.ToString.Contains(strFileXml) = True Then
                        dr = XmlDataTable.NewRow()
                        dr("Key") = hashElem.Key.ToString
                        Dim TmpStr As String = hashElem.Value.ToString
                        ' Because the test is > 0, "10*20*30*40*85*x" becomes "10*20*30*40*85". A
                        ' blank value, or one whose only "*" is its first character such as "*x",
                        ' is kept whole.
                        If TmpStr.LastIndexOf("*") > 0 Then
                            TmpStr = TmpStr.Substring(0, TmpStr.LastIndexOf("*"))
                        End If
                        dr("Value") = TmpStr
                        XmlDataTable.Rows.Add(dr)
                    End If
                Next
            End If
            ' Clear followed by Reset drops rows, tables and schema, so the shared DS holds only
            ' the new table.
            DS.Clear()
            DS.Reset()
            DS.Tables.Add(XmlDataTable)
            Return DS
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Loads Key/Value rows from the file's first table, skipping keys already present so in-memory
    ''' values win; no CheckData test is applied. Errors opening or parsing the file are not caught
    ''' here and reach the caller.
    ''' </summary>
    Public Sub ReadTempXml(ByVal XmlInputPath As String)
        Dim DSXml As DataSet = New DataSet
        Dim Settings As New XmlReaderSettings()
        ' With DTDs ignored and no resolver set, parsing fetches no external resource.
        Settings.DtdProcessing = DtdProcessing.Ignore
        Settings.XmlResolver = Nothing
        Using Reader As XmlReader = XmlReader.Create(XmlInputPath, Settings)
            DSXml.ReadXml(Reader)
        End Using
        If DSXml.Tables.Count > 0 Then
            For i = 0 To DSXml.Tables(0).Rows.Count - 1
                ' The per-row Try logs a failing row while the remaining rows still load.
                Try
                    If ProHT.Contains(DSXml.Tables(0).Rows(i).Item("Key").ToString()) = False Then
                        ProHT.Add(DSXml.Tables(0).Rows(i).Item("Key").ToString(), DSXml.Tables(0).Rows(i).Item("Value").ToString())
                    End If
                Catch ex As Exception
                    ErrorLog(ex, "")
                End Try
            Next
        End If
    End Sub

End Class
