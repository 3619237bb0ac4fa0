' Holds the updater's local target and remote update file settings as plain auto-properties, with
' attributes that group them under two categories in a property grid.
Imports System.Xml.Serialization
Imports System.ComponentModel

''' <summary>
''' The properties do no validation, so unset strings stay Nothing and ForceUpdate defaults to
''' False.
''' </summary>
<Serializable()> _
Public Class clsSettings

    ''' <summary>
    ''' The numeric prefixes make an alphabetically sorted grid show local settings before remote
    ''' ones.
    ''' </summary>
    <Category("1. Local Settings")> _
    <DisplayName("Force Update")> _
    <Browsable(True)> _
    Public Property ForceUpdate As Boolean

    <Category("1. Local Settings")> _
    <DisplayName("Target Display Name")> _
    <Browsable(True)> _
    Public Property targetAppName As String

    <Category("1. Local Settings")> _
    <DisplayName("Target File Name")> _
    <Browsable(True)> _
    Public Property targetAppFile As String

    ' remote data settings
    <Category("2. Remote Settings")> _
    <DisplayName("Update Base Path")> _
    <Browsable(True)> _
    Public Property dlTargetBase As String

    <Category("2. Remote Settings")> _
    <DisplayName("Update Data File Name")> _
    <Browsable(True)> _
    Public Property updateFileName As String

    <Category("2. Remote Settings")> _
    <DisplayName("Update Signal File Name")> _
    <Browsable(True)> _
    Public Property signalFileName As String

End Class
