Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The mail templates of the status report and the spam digest.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("SmartIMFService.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property SR_HTML() As String
            Get
                Return ResourceManager.GetString("SR_HTML", Global.System.Globalization.CultureInfo.InvariantCulture)
            End Get
        End Property

        Friend ReadOnly Property SD_HTML_BODY() As String
            Get
                Return ResourceManager.GetString("SD_HTML_BODY", Global.System.Globalization.CultureInfo.InvariantCulture)
            End Get
        End Property

        Friend ReadOnly Property SD_TEXT_BODY() As String
            Get
                Return ResourceManager.GetString("SD_TEXT_BODY", Global.System.Globalization.CultureInfo.InvariantCulture)
            End Get
        End Property

        Friend ReadOnly Property SD_HTML_SECTION() As String
            Get
                Return ResourceManager.GetString("SD_HTML_SECTION", Global.System.Globalization.CultureInfo.InvariantCulture)
            End Get
        End Property

        Friend ReadOnly Property SD_HTML_ROW() As String
            Get
                Return ResourceManager.GetString("SD_HTML_ROW", Global.System.Globalization.CultureInfo.InvariantCulture)
            End Get
        End Property

        Friend ReadOnly Property SD_TEXT_ROW() As String
            Get
                Return ResourceManager.GetString("SD_TEXT_ROW", Global.System.Globalization.CultureInfo.InvariantCulture)
            End Get
        End Property

    End Module

End Namespace
