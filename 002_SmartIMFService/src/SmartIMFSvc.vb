Imports System.ServiceProcess

''' <summary>
''' The Windows service. OnStart runs the job router's StartUp and, when it succeeds, starts the
''' router's thread; OnStop shuts the router down.
''' </summary>
Public Class SmartIMFSvc
    Inherits ServiceBase

    Friend Shared runningService As SmartIMFSvc
    Private oJobRouter As New clsJobRouter

    Public Sub New()
        Me.ServiceName = "SmartIMFSvc"
        Me.CanStop = True
        Me.AutoLog = False
        runningService = Me
    End Sub

    Shared Sub Main()
        ServiceBase.Run(New ServiceBase() {New SmartIMFSvc})
    End Sub

    Protected Overrides Sub OnStart(ByVal args() As String)
        If oJobRouter.StartUp() Then
            oJobRouter.startThread()
        End If
    End Sub

    Protected Overrides Sub OnStop()
        oJobRouter.ShutDown()
    End Sub

End Class
