' Holds serializable action counts, timing totals and message lists. reset stamps the current
' time, derives the report file name, and zeroes the counters and matchList, while rulesList is
' cleared only by resetRules.
Option Compare Text
Option Explicit On
Option Strict On

''' <summary>
''' Stores SmartIMF statistics on performed actions
''' </summary>
<System.SerializableAttribute()> _
Public NotInheritable Class clsStats
    Public fileName As String

    Public statDate As DateTime

    Public totalScanned As Integer

    Public totalReleased As Integer

    Public totalArrived As Integer

    Public totalExpired As Integer

    Public totalTimeWL As Double

    Public totalTimeEX As Double

    'List of performed action messages to store in the statistics file
    Public matchList As New List(Of String)

    Public rulesList As New List(Of String)

    Public Sub reset()
        statDate = Now
        ' Month and day are padded to two digits, so month 3, day 5 gives 0305 after the year.
        fileName = "SmartIMF Report " & statDate.Year & statDate.Month.ToString("00") & statDate.Day.ToString("00") & ".xml"
        totalScanned = 0
        totalArrived = 0
        totalReleased = 0
        totalExpired = 0
        totalTimeWL = 0.0
        totalTimeEX = 0.0
        matchList.Clear()
    End Sub

    Public Sub resetRules()
        rulesList.Clear()
    End Sub
End Class
