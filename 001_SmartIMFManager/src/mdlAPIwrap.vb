Option Compare Text
Option Strict On
Option Explicit On 

Imports System.Text
Imports System.Runtime.InteropServices

Module mdlAPIwrap

    '=============================================================================
    'WNetGetConnection API functions
    '=============================================================================
    Declare Function WNetGetConnection Lib "mpr.dll" Alias _
       "WNetGetConnectionA" (ByVal localName As String, _
       ByVal remoteName As System.Text.StringBuilder, _
       ByRef length As Integer) As Integer


    '=============================================================================
    'Function that uses the WNetGetConnection API Function
    '=============================================================================
    Public Function CallAPI_WNetGetConnection(ByVal sPath As String) As String
        ' Buffer capacity in characters, passed by reference so the API can report the size it
        ' needs.
        Dim iLenth As Integer = 260
        Dim sRemoteName As New System.Text.StringBuilder(iLenth)
        ' Takes the first two characters as the drive, so paths shorter than two characters throw;
        ' "Z:\a\b.txt" splits into "Z:" and "\a\b.txt".
        Dim sDrive As String = sPath.Substring(0, 2)
        Dim sRest As String = sPath.Substring(2)
        Dim iResult As Integer = 0

        'Call the API Function
        iResult = WNetGetConnection(sDrive, sRemoteName, iLenth)

        'If the Result of the Call is fine
        If iResult = 0 Then
            'return the Path
            Return sRemoteName.ToString + sRest
        End If

        ' Any nonzero API result, such as a local drive or a buffer that is too small, gives an
        ' empty string.
        Return String.Empty
    End Function

End Module
