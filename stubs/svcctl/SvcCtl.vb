' Stand-in for the Windows service control manager helper of SmartIMF. On Windows a helper beside the
' install folder keeps the file "status" ("running|Automatic" or "stopped|Automatic") true to the state
' of the SmartIMF service, and carries out what the Manager writes into the file "signal" ("start",
' "stop" or "spin" for a restart), answering with the new state in the file "reply". These machines
' have no service control manager: here the service runs under mono-service, which this program starts
' (lock file SmartIMFService.lock in the install folder) and stops through the pid in that lock file.
'
' Start: mono SvcCtl.exe [install folder]   (default: the folder SvcCtl.exe is in); Ctrl+C ends it and
' removes "status", so the Manager hides its service controls again.

Imports System.Diagnostics
Imports System.Threading

Module SvcCtl
    Private installPath As String
    Private lockFile As String

    Sub Main(ByVal args() As String)
        installPath = Path.GetFullPath(If(args.Length > 0, args(0), AppDomain.CurrentDomain.BaseDirectory))
        lockFile = Path.Combine(installPath, "SmartIMFService.lock")
        Dim statusFile As String = Path.Combine(installPath, "status")
        Dim signalFile As String = Path.Combine(installPath, "signal")
        Dim replyFile As String = Path.Combine(installPath, "reply")

        AddHandler Console.CancelKeyPress, Sub(s, e) File.Delete(statusFile)
        Console.WriteLine("Service control stand-in for " & installPath)

        Dim lastStatus As String = String.Empty
        Do
            If File.Exists(signalFile) Then
                Dim action As String = File.ReadAllText(signalFile).Trim.ToLower
                ' The Manager may still be writing the file: an empty one is read again next round.
                If action.Length > 0 Then
                    File.Delete(signalFile)
                    File.Delete(replyFile)
                    Select Case action
                        Case "start"
                            startService()
                        Case "stop"
                            stopService()
                        Case "spin"
                            stopService()
                            startService()
                    End Select
                    File.WriteAllText(replyFile, serviceState() & Environment.NewLine)
                    Console.WriteLine(action & ": " & serviceState())
                End If
            End If

            Dim status As String = serviceState() & "|Automatic"
            If status <> lastStatus OrElse Not File.Exists(statusFile) Then
                File.WriteAllText(statusFile, status & Environment.NewLine)
                lastStatus = status
            End If
            Thread.Sleep(500)
        Loop
    End Sub

    ' The pid mono-service wrote into the lock file, when that process still runs mono-service; else 0.
    Private Function servicePid() As Integer
        Dim pid As Integer
        Try
            If Integer.TryParse(File.ReadAllText(lockFile).Trim, pid) AndAlso
                File.ReadAllText("/proc/" & pid & "/cmdline").Contains("mono-service") Then
                Return pid
            End If
        Catch ex As IOException
        End Try
        Return 0
    End Function

    Private Function serviceState() As String
        Return If(servicePid() > 0, "running", "stopped")
    End Function

    Private Sub startService()
        If servicePid() > 0 Then Return
        ' mono-service refuses to start beside a lock file left by a service that was killed.
        File.Delete(lockFile)
        Dim psi As New ProcessStartInfo("mono-service", "-l:" & lockFile & " -d:" & installPath & " SmartIMFService.exe")
        psi.UseShellExecute = False
        psi.WorkingDirectory = installPath
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Process.Start(psi).WaitForExit()
        waitFor("running")
    End Sub

    Private Sub stopService()
        Dim pid As Integer = servicePid()
        If pid = 0 Then Return
        Process.Start("kill", pid.ToString).WaitForExit()
        waitFor("stopped")
    End Sub

    ' Up to eight seconds for the service to reach the state, so the Manager (waiting eleven) gets its reply.
    Private Sub waitFor(ByVal state As String)
        For i As Integer = 1 To 16
            If serviceState() = state Then Return
            Thread.Sleep(500)
        Next
    End Sub
End Module
