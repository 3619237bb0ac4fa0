' Holds the program's configuration and presents it for editing in a property grid. Each setting
' is a private field behind a property whose ComponentModel attributes give the grid its group,
' label, help text and editor. The two font settings are stored as XmlFont structures in public
' fields, while the Font-typed properties the grid edits are kept out of XML serialization and
' convert to and from those structures on every access. Window layout and view state sit in plain
' public fields with no attributes, so they are serialized but never listed in the grid.
' SpeedModeList and UserWhitelistList turn two string properties into fixed drop-down lists.
Imports System.ComponentModel

''' <summary>
''' Serializable covers runtime serialization; because the class declares no constructor, the
''' compiler supplies a public parameterless one, which XML serialization also requires.
''' </summary>
<System.Serializable()> Public Class clsSettings

    Private _PickupFolderPath As String
    Private _ArchiveFolderPath As String
    ''' <summary>
    ''' Typed String rather than Boolean because it holds one of three texts, "True", "False" or
    ''' "Auto", chosen through the SpeedModeList drop-down.
    ''' </summary>
    Private _UseFastMode As String
    Private _FastModeThreshold As Integer
    Private _ADFilterEnabled As Boolean
    Private _UseCodepage As Boolean

    ''' <summary>
    ''' These structures are what actually gets written and read by XML serialization; ListFont and
    ''' MsgFont are only Font-typed views over them.
    ''' </summary>
    Public XMLListFont As XmlFont
    Public XMLMsgFont As XmlFont

    ''' <summary>
    ''' The unit of each interval or age is carried in the field name (HOURS, DAYS, MINS, MS), and
    ''' code reading these values must apply that unit itself.
    ''' </summary>
    Private _ExpiryProcessIntervalHOURS As Integer
    Private _ExpiryAgeDAYS As Integer
    Private _ExpiryEnabled As Boolean

    Private _ExpirySCLAgeDAYS As Integer
    Private _ExpirySCLEnabled As Boolean
    Private _ExpirySCLRating As Integer

    ''' <summary>
    ''' Despite the "Accept" name this is a String, not a Boolean: it holds "None", "Single" or
    ''' "Domain" as offered by UserWhitelistList.
    ''' </summary>
    Private _WhitelistProcessIntervalMINS As Integer
    Private _WhitelistAcceptUserRules As String

    Private _MaxReadLines As Integer
    Private _MaxReadLinesAny As Integer

    Private _SendEmailStatusReport As Boolean
    Private _StatusReportRecipient As String
    Private _SenderOverrideAddress As String
    Private _LinkOverrideHost As String
    Private _CreateDigestAtStartup As Boolean

    Private _PollingIntervalMS As Integer
    Private _WritePollEvents As Boolean
    Private _WriteWhitelistEvents As Boolean

    ''' <summary>
    ''' The numeric prefix on each Category string sets the group order, because the grid sorts
    ''' categories alphabetically: "1. Folder Paths" comes before "2. Manager Settings", and so on.
    ''' FolderNameEditor adds a browse button that opens a folder picker instead of requiring the
    ''' path to be typed.
    ''' </summary>
    <System.ComponentModel.DescriptionAttribute("IMF Archive folder path found at registry key 'ArchiveDir' at [HKLM\SOFTWARE\Microsoft\Exchange\ContentFilter]"), _
        System.ComponentModel.Category("1. Folder Paths"), _
        System.ComponentModel.DisplayNameAttribute("Archive Folder Path"), _
        System.ComponentModel.ReadOnlyAttribute(False), _
        System.ComponentModel.EditorAttribute(GetType(System.Windows.Forms.Design.FolderNameEditor), GetType(System.Drawing.Design.UITypeEditor)), _
        System.ComponentModel.BrowsableAttribute(True), _
        System.ComponentModel.BindableAttribute(False), _
        System.ComponentModel.DesignOnlyAttribute(False)> _
    Public Property ArchiveFolderPath() As String
        Get
            Return _ArchiveFolderPath
        End Get
        Set(ByVal Value As String)
            _ArchiveFolderPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same folder-picker editor as ArchiveFolderPath; the chosen path is stored as given,
    ''' with no check that the folder exists.
    ''' </summary>
    <System.ComponentModel.DescriptionAttribute("Exchange Pickup folder"), _
        System.ComponentModel.Category("1. Folder Paths"), _
        System.ComponentModel.DisplayNameAttribute("Exchange Pickup Folder Path"), _
        System.ComponentModel.BrowsableAttribute(True), _
        System.ComponentModel.ReadOnlyAttribute(False), _
        System.ComponentModel.EditorAttribute(GetType(System.Windows.Forms.Design.FolderNameEditor), GetType(System.Drawing.Design.UITypeEditor)), _
        System.ComponentModel.BindableAttribute(False), _
        System.ComponentModel.DesignOnlyAttribute(False)> _
    Public Property PickupFolderPath() As String
        Get
            Return _PickupFolderPath
        End Get
        Set(ByVal Value As String)
            _PickupFolderPath = Value
        End Set
    End Property

    ''' <summary>
    ''' The TypeConverter attribute restricts this property to the three strings SpeedModeList
    ''' returns, so the grid offers a drop-down and rejects any other typed text.
    ''' </summary>
    <CategoryAttribute("2. Manager Settings"), _
    DescriptionAttribute("Enable simple message display to improve loading speed.  Auto will enable at FastModeThreshold setting"), _
    DisplayNameAttribute("Fast Mode: Enabled"), _
    TypeConverterAttribute(GetType(SpeedModeList)), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
    Public Property UseFastMode() As String
        Get
            Return _UseFastMode
        End Get
        Set(ByVal Value As String)
            _UseFastMode = Value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this Font-typed property out of the XML; the value round-trips through
    ''' XMLListFont instead. Each read therefore builds a new Font, and each write replaces the
    ''' structure with a snapshot of the assigned font rather than keeping a reference to it.
    ''' </summary>
    <CategoryAttribute("2. Manager Settings"), _
    DescriptionAttribute("Font of the message list"), _
    DisplayNameAttribute("Font: Message List"), _
    System.Xml.Serialization.XmlIgnore(), _
    BrowsableAttribute(True)> _
    Public Property ListFont() As Drawing.Font
        Get
            ' For example, a stored structure of family "Arial", size 9, Bold, Point gives a fresh
            ' Font with those same five values on every call, so two reads never return the same
            ' object.
            Return XMLListFont.ToFont
        End Get
        Set(ByVal Value As Drawing.Font)
            ' Assigning Nothing fails inside the XmlFont constructor, which dereferences the font
            ' straight away.
            XMLListFont = New XmlFont(Value)
        End Set
    End Property

    <CategoryAttribute("2. Manager Settings"), _
    DescriptionAttribute("Font of the message text"), _
    DisplayNameAttribute("Font: Message Text"), _
    System.Xml.Serialization.XmlIgnore(), _
    BrowsableAttribute(True)> _
    Public Property MsgFont() As Drawing.Font
        Get
            ' Mirrors ListFont, reading through XMLMsgFont so that the message-text font is
            ' persisted in structure form as well.
            Return XMLMsgFont.ToFont
        End Get
        Set(ByVal Value As Drawing.Font)
            XMLMsgFont = New XmlFont(Value)
        End Set
    End Property

    ''' <summary>
    ''' This count only matters when UseFastMode is "Auto"; with "True" or "False" the mode is fixed
    ''' regardless of the threshold.
    ''' </summary>
    <CategoryAttribute("2. Manager Settings"), _
    BindableAttribute(False), _
    DescriptionAttribute("Message count in Archive folder to enable fast mode display"), _
    DesignOnlyAttribute(False), _
    ReadOnlyAttribute(False), _
    BrowsableAttribute(True), _
    DisplayNameAttribute("Fast Mode: Threshold")> _
    Public Property FastModeThreshold() As Integer
        Get
            Return _FastModeThreshold
        End Get
        Set(ByVal Value As Integer)
            _FastModeThreshold = Value
        End Set
    End Property

    <CategoryAttribute("2. Manager Settings"), _
    DescriptionAttribute("Enable filtering to limit display to AD users only. NOTES: This setting is ignored when Fast Mode display is enabled. This setting may also impact loading times with a large quantity of spam in the UCEArchive folder."), _
    DisplayNameAttribute("Limit to AD Users Filter: Enabled"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
    Public Property ADFilterEnabled() As Boolean
        Get
            Return _ADFilterEnabled
        End Get
        Set(ByVal Value As Boolean)
            _ADFilterEnabled = Value
        End Set
    End Property

    <CategoryAttribute("2. Manager Settings"), _
    DescriptionAttribute("Enable codepage support for non ASCII encoded messages. NOTES: This setting may impact loading times with a large quantity of spam in the UCEArchive folder."), _
    DisplayNameAttribute("Use Message Codepage: Enabled"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
    Public Property UseCodepage() As Boolean
        Get
            Return _UseCodepage
        End Get
        Set(ByVal Value As Boolean)
            _UseCodepage = Value
        End Set
    End Property

    ''' <summary>
    ''' The min and max quoted in the description are not applied by this setter; any Integer,
    ''' including zero or a negative value, is stored as assigned.
    ''' </summary>
    <CategoryAttribute("3. Auto Delete Messages"), _
    DescriptionAttribute("Interval (in Hours) between message expiry processing attempts (min 1 - max 168)"), _
    DisplayNameAttribute("Expiry Processing Interval"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
    Public Property ExpiryProcessIntervalHOURS() As Integer
        Get
            Return _ExpiryProcessIntervalHOURS
        End Get
        Set(ByVal Value As Integer)
            _ExpiryProcessIntervalHOURS = Value
        End Set
    End Property

    ''' <summary>
    ''' Age-based and SCL-based deletion each keep their own retention age; this one applies only
    ''' when ExpiryEnabled is set.
    ''' </summary>
    <CategoryAttribute("3. Auto Delete Messages"), _
    DescriptionAttribute("Message age (in Days) to retain before deletion (min 1 - max 120)"), _
    DisplayNameAttribute("Auto Message Delete: Retention Age"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
    Public Property ExpiryAgeDAYS() As Integer
        Get
            Return _ExpiryAgeDAYS
        End Get
        Set(ByVal Value As Integer)
            _ExpiryAgeDAYS = Value
        End Set
    End Property

    <CategoryAttribute("3. Auto Delete Messages"), _
    DescriptionAttribute("Enable message deletion based on age"), _
    DisplayNameAttribute("Auto Message Delete: Enabled"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
    Public Property ExpiryEnabled() As Boolean
        Get
            Return _ExpiryEnabled
        End Get
        Set(ByVal Value As Boolean)
            _ExpiryEnabled = Value
        End Set
    End Property

    <CategoryAttribute("3. Auto Delete Messages"), _
    DescriptionAttribute("Enable message deletion based on SCL rating"), _
    DisplayNameAttribute("Auto Message Delete: SCL Enabled"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
    Public Property ExpirySCLEnabled() As Boolean
        Get
            Return _ExpirySCLEnabled
        End Get
        Set(ByVal Value As Boolean)
            _ExpirySCLEnabled = Value
        End Set
    End Property

    ''' <summary>
    ''' This age is independent of ExpiryAgeDAYS, so SCL-rated messages can be kept for a different
    ''' number of days than the plain age rule uses.
    ''' </summary>
    <CategoryAttribute("3. Auto Delete Messages"), _
    DescriptionAttribute("Message age (in Days) to retain before deletion (min 1 - max 120)"), _
    DisplayNameAttribute("Auto Message Delete: SCL Retention Age"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
    Public Property ExpirySCLAgeDAYS() As Integer
        Get
            Return _ExpirySCLAgeDAYS
        End Get
        Set(ByVal Value As Integer)
            _ExpirySCLAgeDAYS = Value
        End Set
    End Property

    ''' <summary>
    ''' The rating is a lower bound: with a value of 7, messages rated 7, 8 and 9 qualify. The
    ''' quoted range 1 to 9 is again not checked in the setter.
    ''' </summary>
    <CategoryAttribute("3. Auto Delete Messages"), _
    DescriptionAttribute("Lowest SCL Rating to auto expire. When Auto SCL Expiry enabled, messages with this SCL rating and higher will be deleted. (min 1 - max 9)"), _
    DisplayNameAttribute("Auto Message Delete: SCL Rating"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
    Public Property ExpirySCLRating() As Integer
        Get
            Return _ExpirySCLRating
        End Get
        Set(ByVal Value As Integer)
            _ExpirySCLRating = Value
        End Set
    End Property

    <CategoryAttribute("4. Whitelist Settings"), _
    DescriptionAttribute("Interval (in Minutes) between whitelist processing attempts (min 1 - max 10080)"), _
    DisplayNameAttribute("Whitelist: Processing Interval"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
    Public Property WhitelistProcessIntervalMINS() As Integer
        Get
            Return _WhitelistProcessIntervalMINS
        End Get
        Set(ByVal Value As Integer)
            _WhitelistProcessIntervalMINS = Value
        End Set
    End Property

    ''' <summary>
    ''' Bound to UserWhitelistList, so only its three strings can be chosen in the grid; the value
    ''' is then stored as plain text.
    ''' </summary>
    <CategoryAttribute("4. Whitelist Settings"), _
    DescriptionAttribute("Enable accepting user created whitelist rules. Single = Accept single address only, Domain = Accept single address and entire domain like @domain.com"), _
    DisplayNameAttribute("Whitelist: Accept User Rules"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True), _
    TypeConverterAttribute(GetType(UserWhitelistList))> _
    Public Property WhitelistAcceptUserRules() As String
        Get
            Return _WhitelistAcceptUserRules
        End Get
        Set(ByVal Value As String)
            _WhitelistAcceptUserRules = Value
        End Set
    End Property

    ''' <summary>
    ''' MaxReadLines limits the search for header values, while MaxReadLinesAny sets its own larger
    ''' allowed range (up to 500) for &lt;Any&gt; matches, so the two limits are kept separately.
    ''' </summary>
    <CategoryAttribute("4. Whitelist Settings"), _
    DescriptionAttribute("Message lines to read looking for header value whitelist match (min 10 - max 100)"), _
    DisplayNameAttribute("Whitelist: Max Msg Read Lines"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
    Public Property MaxReadLines() As Integer
        Get
            Return _MaxReadLines
        End Get
        Set(ByVal Value As Integer)
            _MaxReadLines = Value
        End Set
    End Property

    <CategoryAttribute("4. Whitelist Settings"), _
    DescriptionAttribute("Message lines to read looking for value <Any> whitelist match (min 10 - max 500)"), _
    DisplayNameAttribute("Whitelist: Max Msg Read Lines <Any>"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
    Public Property MaxReadLinesAny() As Integer
        Get
            Return _MaxReadLinesAny
        End Get
        Set(ByVal Value As Integer)
            _MaxReadLinesAny = Value
        End Set
    End Property

    <CategoryAttribute("5. Report Settings"), _
    DescriptionAttribute("Enable sending a summary report of whitelist processing every 24 hours"), _
    DisplayNameAttribute("Status Report: Enabled"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
    Public Property SendEmailStatusReport() As Boolean
        Get
            Return _SendEmailStatusReport
        End Get
        Set(ByVal Value As Boolean)
            _SendEmailStatusReport = Value
        End Set
    End Property

    ''' <summary>
    ''' Several recipients are held as one comma-separated string exactly as typed; nothing here
    ''' splits or validates the addresses.
    ''' </summary>
    <CategoryAttribute("5. Report Settings"), _
    DescriptionAttribute("Email addresses to receive status report. If blank (and Email Status Report enabled) email will be sent to <postmaster>. Enter multiple addresses in the format: user1@domain.com, user2@domain.com"), _
    DisplayNameAttribute("Status Report: Recipients"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
    Public Property StatusReportRecipient() As String
        Get
            Return _StatusReportRecipient
        End Get
        Set(ByVal Value As String)
            _StatusReportRecipient = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as typed, with no address validation in this class; per the description a blank value
    ''' means a sender is chosen elsewhere.
    ''' </summary>
    <CategoryAttribute("5. Report Settings"), _
    DescriptionAttribute("Email address to use as sender address for all Spam Reports and Digests. If blank, the first valid Postmaster or Administrator address found will be used. Enter a single address only in the format: user@domain.com"), _
    DisplayNameAttribute("Sender Override Address"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
   Public Property SenderOverrideAddress() As String
        Get
            Return _SenderOverrideAddress
        End Get
        Set(ByVal Value As String)
            _SenderOverrideAddress = Value
        End Set
    End Property

    <CategoryAttribute("5. Report Settings"), _
    DescriptionAttribute("Do not change this setting unless directed to do so by BraleBex."), _
    DisplayNameAttribute("Spam Digest: Link Override Host"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
    Public Property LinkOverrideHost() As String
        Get
            Return _LinkOverrideHost
        End Get
        Set(ByVal Value As String)
            _LinkOverrideHost = Value
        End Set
    End Property

    <CategoryAttribute("5. Report Settings"), _
    DescriptionAttribute("Force the immediate creation of Spam Digests now and every time the SmartIMF Service starts."), _
    DisplayNameAttribute("Spam Digest: Create at Startup"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
     Public Property CreateDigestAtStartup() As Boolean
         Get
             Return _CreateDigestAtStartup
         End Get
         Set(ByVal Value As Boolean)
             _CreateDigestAtStartup = Value
         End Set
     End Property

    ''' <summary>
    ''' Milliseconds, unlike the hour and minute intervals above, so 1000 here means one second.
    ''' </summary>
    <CategoryAttribute("6. Service Settings"), _
    DescriptionAttribute("Interval (in Milliseconds) between job processing attempts (min 1000 - max 10000)"), _
    DisplayNameAttribute("Job Processing Interval"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
    Public Property PollingIntervalMS() As Integer
        Get
            Return _PollingIntervalMS
        End Get
        Set(ByVal Value As Integer)
            _PollingIntervalMS = Value
        End Set
    End Property

    <CategoryAttribute("6. Service Settings"), _
    DescriptionAttribute("Enable writing significant processing events to the Application Event Log"), _
    DisplayNameAttribute("Event Log Enabled: Service Events"), _
    ReadOnlyAttribute(False), _
    BindableAttribute(False), _
    DesignOnlyAttribute(False), _
    BrowsableAttribute(True)> _
    Public Property WritePollEvents() As Boolean
        Get
            Return _WritePollEvents
        End Get
        Set(ByVal Value As Boolean)
            _WritePollEvents = Value
        End Set
    End Property

    <CategoryAttribute("6. Service Settings"), _
        DescriptionAttribute("Enable writing event log whitelist results"), _
        DisplayNameAttribute("Event Log Enabled: Whitelist Processing Events"), _
        ReadOnlyAttribute(False), _
        BindableAttribute(False), _
        DesignOnlyAttribute(False), _
        BrowsableAttribute(True)> _
    Public Property WriteWhitelistEvents() As Boolean
        Get
            Return _WriteWhitelistEvents
        End Get
        Set(ByVal Value As Boolean)
            _WriteWhitelistEvents = Value
        End Set
    End Property

    ''' <summary>
    ''' Public fields rather than properties, so the property grid, which lists only properties,
    ''' never shows them, while XML serialization still includes them. They carry window size,
    ''' position, state, splitter distance, last filter and display culture between sessions.
    ''' </summary>
    Public WindowSize As Drawing.Size
    Public WindowLocation As Drawing.Point
    Public WindowState As FormWindowState
    Public PanelSplitDistance As Integer
    Public LastViewFilter As String
    Public DisplayCulture As String

    ''' <summary>
    ''' System.Drawing.Font has no public parameterless constructor, so it cannot be XML-serialized
    ''' directly. This structure keeps exactly the five values that Font's five-argument constructor
    ''' takes, as plain public fields.
    ''' </summary>
    Public Structure XmlFont

        Public FontFamily As String
        Public GraphicsUnit As Drawing.GraphicsUnit
        Public Size As Single
        Public Style As Drawing.FontStyle

        ''' <summary>
        ''' The character set byte is copied as is and handed back unchanged to the Font
        ''' constructor; nothing here interprets it.
        ''' </summary>
        Public gdiCharSet As Byte

        ''' <summary>
        ''' Captures the family by name only, so the rebuilt font depends on a family of that name
        ''' being installed where it is loaded.
        ''' </summary>
        Public Sub New(ByVal f As Drawing.Font)
            FontFamily = f.FontFamily.Name
            GraphicsUnit = f.Unit
            Size = f.Size
            Style = f.Style
            gdiCharSet = f.GdiCharSet

        End Sub

        ''' <summary>
        ''' Builds a new Font every call, in the same argument order the constructor above read the
        ''' values: family, size, style, unit, character set.
        ''' </summary>
        Public Function ToFont() As System.Drawing.Font
            Return New Drawing.Font(FontFamily, Size, Style, GraphicsUnit, gdiCharSet)
        End Function

    End Structure

    ''' <summary>
    ''' MemberwiseClone copies every field, and every field here is a value type, an enum or an
    ''' immutable String, XmlFont and the Size and Point fields included. Changing the copy
    ''' therefore never alters the original, even though the copy is shallow.
    ''' </summary>
    Public Function ShallowCopy() As clsSettings
        Return CType(Me.MemberwiseClone(), clsSettings)
    End Function

End Class

''' <summary>
''' Drop-down choices of clsSettings.UseFastMode: frmMain compares the stored text with these.
''' </summary>
Public Class SpeedModeList
    Inherits StringConverter

    ''' <summary>
    ''' Returning True makes the grid show a drop-down of the values from GetStandardValues instead
    ''' of a plain text box.
    ''' </summary>
    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Exclusive means the list is the only legal input; typed text that matches none of the values
    ''' is rejected by the grid.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' The strings appear in this order in the drop-down, and they are text, not Booleans, matching
    ''' the String type of UseFastMode.
    ''' </summary>
    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Return New StandardValuesCollection(New String() {"True", "False", "Auto"})
    End Function
End Class

''' <summary>
''' Drop-down choices of clsSettings.WhitelistAcceptUserRules: None accepts no user rules, Single
''' and Domain as the property's description says.
''' </summary>
Public Class UserWhitelistList
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' As with SpeedModeList, True makes the grid refuse any value outside the three returned
    ''' below.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        ' The same three strings are what WhitelistAcceptUserRules holds after editing, so
        ' spelling or case changes here also change the stored values.
        Return New StandardValuesCollection(New String() {"None", "Single", "Domain"})
    End Function
End Class
