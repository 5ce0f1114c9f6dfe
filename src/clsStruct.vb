' Groups a result's confirmation text, flag, status, suspect count, words and per-suspect
' confidence levels in one structure.
Imports System
Imports System.Math
Imports System.Collections.Generic
Imports System.Drawing.Color
Imports Microsoft.Win32

Public Class clsStruct

    Public Structure RetStructF3

        Public _ConfidenceLevelofSuspect As List(Of Integer)

        Public Property ManualConfirmation() As String
        Public Property Flag() As String
        Public Property Status() As String
        Public Property NoOfieldsSuspects() As Integer
        Public Property Words() As List(Of iQDataProvider.clsCnCWord)
        ''' <summary>
        ''' Backed by the public field _ConfidenceLevelofSuspect. Copying the structure copies the
        ''' list references, so all copies share the same lists.
        ''' </summary>
        Public Property ConfidenceLevelofSuspect() As List(Of Integer)
            Get
                Return _ConfidenceLevelofSuspect
            End Get
            Set(ByVal value As List(Of Integer))
                _ConfidenceLevelofSuspect = value
            End Set
        End Property

    End Structure
End Class
