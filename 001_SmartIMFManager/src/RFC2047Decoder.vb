Option Compare Text
Option Strict On
Option Explicit On

Imports System.Text

Public Module RFC2047Decoder
    ''' <summary>
    ''' Decodes "=?charset?B|Q?text?=" words and passes other text through.
    ''' </summary>
    Public Function RFC2047decode(ByVal sInput As String) As String
        Dim sDecoded As New StringBuilder
        Try
            ' The input is returned unchanged only when neither marker appears.
            If sInput.Contains("=?") = False AndAlso sInput.Contains("?=") = False Then
                Return sInput
            End If
            ' A leading space lets the first encoded word also match the " =?" separator. Tabs and
            ' quotes become spaces for the same reason.
            If sInput.StartsWith(" ") = False Then
                sInput = " " & sInput
            End If
            If sInput.Contains(vbTab) Then
                sInput = sInput.Replace(vbTab, " ")
            End If
            If sInput.Contains(Chr(34)) Then
                sInput = sInput.Replace(Chr(34), " ")
            End If
            Dim lstCodeFromField As String() = sInput.Split(New String() {" =?"}, StringSplitOptions.RemoveEmptyEntries)
            For Each MimeElement As String In lstCodeFromField
                Dim myEncoding As Encoding = Encoding.ASCII
                Dim sTxtType As String = "?B?"
                ' A position of 0 does not count, because a charset must come before the marker.
                If MimeElement.IndexOf("?B?", StringComparison.CurrentCultureIgnoreCase) <= 0 AndAlso MimeElement.IndexOf("?Q?", StringComparison.CurrentCultureIgnoreCase) <= 0 Then
                    sDecoded.Append(MimeElement)
                Else
                    ' When both markers appear, Q is used.
                    If MimeElement.IndexOf("?Q?", StringComparison.CurrentCultureIgnoreCase) > 0 Then
                        sTxtType = "?Q?"
                    End If
                    Dim sSplitBuff As String() = MimeElement.Split(New String() {sTxtType}, StringSplitOptions.RemoveEmptyEntries)
                    ' An unknown charset name throws, and the input is returned.
                    myEncoding = Encoding.GetEncoding(sSplitBuff(0))
                    ' Text before "?=" is the payload, and pieces after it are appended as plain
                    ' text.
                    Dim lstDecFromField As String() = sSplitBuff(1).Split(New String() {"?="}, StringSplitOptions.RemoveEmptyEntries)
                    If sTxtType = "?Q?" Then
                        ' In Q encoding "_" is a space and "=XX" is one hex byte, so "=41" gives
                        ' byte 65.
                        Dim txt As String = lstDecFromField(0).Replace("_", " ")
                        Dim i As Integer = 0

                        While i < txt.Length
                            Dim v As Char = txt.Chars(i)
                            Dim hexPair As Char() = New Char(1) {}
                            Select Case v
                                Case "="c
                                    ' An "=" without two following characters throws, and the
                                    ' input is returned.
                                    hexPair = If(i < txt.Length - 2, New Char(1) {txt.Chars(i + 1), txt.Chars(i + 2)}, Nothing)
                                    Dim decodedChar As String = myEncoding.GetString(New Byte() {Convert.ToByte(New String(hexPair, 0, 2), 16)})
                                    sDecoded.Append(decodedChar)
                                    i += 3
                                Case Else
                                    sDecoded.Append(v)
                                    i += 1
                            End Select
                        End While

                        If lstDecFromField.Length > 0 Then

                            For n As Integer = 1 To lstDecFromField.GetUpperBound(0)

                                sDecoded.Append(lstDecFromField(n))
                            Next
                        End If
                    Else
                        Dim bSource As Byte() = Convert.FromBase64String(lstDecFromField(0))
                        sDecoded.Append(myEncoding.GetString(bSource))

                        If lstDecFromField.Length > 0 Then

                            For i As Integer = 1 To lstDecFromField.GetUpperBound(0)

                                sDecoded.Append(lstDecFromField(i))
                            Next
                        End If
                    End If
                End If
            Next
            Return sDecoded.ToString
        Catch ex As Exception
            ' The returned input carries the added leading space and the replaced tabs and quotes.
            Return sInput
        End Try
    End Function

    ''' <summary>
    ''' Reads at most MaxReadLines lines, or just one line if that is zero or less. The first
    ''' encList name found after position 0 on a "charset" line wins, in list order. Defaults to
    ''' ASCII.
    ''' </summary>
    Public Function getEncodingFromEmail(ByVal filePath As String) As Encoding
        Dim maxLines As Integer = oSettings.MaxReadLines
        Try
            Using sr As New IO.StreamReader(filePath)
                Dim linecount As Integer = 0
                Dim line As String = ""

                If sr.BaseStream.CanRead = True Then
                    Do
                        line = sr.ReadLine()
                        linecount += 1
                        If line IsNot Nothing AndAlso line.IndexOf("charset", StringComparison.CurrentCultureIgnoreCase) > 0 Then
                            For Each strEncoding As String In encList
                                If line.IndexOf(strEncoding, StringComparison.CurrentCultureIgnoreCase) > 0 Then
                                    Return (Encoding.GetEncoding(strEncoding))
                                End If
                            Next
                        End If
                    Loop Until linecount >= maxLines Or line Is Nothing
                End If
            End Using
        Catch ex As Exception
            Return Encoding.ASCII
        End Try
        Return Encoding.ASCII
    End Function

    Public Function getEncodingList() As List(Of String)
        ' Lists the names of all encodings the framework knows.
        Dim encodings As EncodingInfo() = Encoding.GetEncodings()
        Dim retSting As New List(Of String)
        For Each en As EncodingInfo In encodings
            retSting.Add(en.Name)
        Next
        Return retSting
    End Function

End Module
