Option Compare Text

Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Shows the Service's statistics of the day from the clsStats file it saves in appPath.
''' </summary>
Public Class frmStatus

    Private Sub frmStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If disCulture.Length > 0 Then
            setUIChanges(Me)
            Me.Text = "SmartIMF Manager - " & getString("0197")
        End If

        ' reset names today's file the way the Service names it
        Dim statusReport As New clsStats
        statusReport.reset()
        Dim statsFile As String = appPath & statusReport.fileName
        If Not File.Exists(statsFile) Then
            txtStats.Text = "No statistics file for today (" & statusReport.fileName & ")."
            Exit Sub
        End If

        Try
            Using fs As New FileStream(statsFile, FileMode.Open, FileAccess.Read)
                statusReport = CType(New XmlSerializer(GetType(clsStats)).Deserialize(fs), clsStats)
            End Using
        Catch ex As Exception
            txtStats.Text = statsFile & ControlChars.NewLine & ex.Message
            Exit Sub
        End Try

        Dim sb As New System.Text.StringBuilder
        With sb
            .AppendLine("Date:              " & statusReport.statDate.ToString)
            .AppendLine("Messages scanned:  " & statusReport.totalScanned.ToString)
            .AppendLine("Messages arrived:  " & statusReport.totalArrived.ToString)
            .AppendLine("Messages released: " & statusReport.totalReleased.ToString)
            .AppendLine("Messages expired:  " & statusReport.totalExpired.ToString)
            .AppendLine("Whitelist processing time:  " & statusReport.totalTimeWL.ToString & " Secs")
            .AppendLine("Msg Expiry processing time: " & statusReport.totalTimeEX.ToString & " Secs")
            .AppendLine()
            .AppendLine("MATCHES")
            For Each s As String In statusReport.matchList
                .AppendLine(s)
            Next
            .AppendLine()
            .AppendLine("RULES")
            For Each s As String In statusReport.rulesList
                .AppendLine(s)
            Next
        End With
        txtStats.Text = sb.ToString

    End Sub

End Class
