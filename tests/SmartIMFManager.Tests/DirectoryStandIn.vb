Imports System.Collections.Specialized
Imports System.Configuration
Imports System.Diagnostics
Imports System.IO

''' <summary>
''' Starts the Active Directory stand-in (stubs/ldap/server.js) on the port that this test assembly's
''' .config gives Mono's DirectoryServices, and ends it after the tests that use it.
''' </summary>
Public Class DirectoryStandIn
    Implements IDisposable

    Private ReadOnly node As Process

    Public Sub New()
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(root, "stubs", "ldap", "server.js"))
            root = Path.GetDirectoryName(root.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Dim port As String = CType(ConfigurationSettings.GetConfig("mainsoft.directoryservices/settings"), NameValueCollection)("port")
        Dim psi As New ProcessStartInfo("node", "server.js " & port)
        psi.WorkingDirectory = Path.Combine(root, "stubs", "ldap")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        node = Process.Start(psi)
        ' The server's first line says it listens.
        node.StandardOutput.ReadLine()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        node.Kill()
        ' Mono now and then misses the end of a killed child, which then stays a zombie, and an unbounded
        ' wait never returns. The killed server's port is free either way.
        node.WaitForExit(5000)
    End Sub
End Class
