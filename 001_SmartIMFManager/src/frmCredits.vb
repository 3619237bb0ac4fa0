Imports System.Text

Public Class frmCredits

#Region "Public Methods"

    Private Sub frmCredits_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'PURPOSE: Build the message to display to the user with a StringBuilder, as shown below
        'PARAMETERS: None
        'NOTES: None

        Dim sb As New StringBuilder()

        With sb
            .AppendLine("We would like to acknowledge the kind generosity of the following individuals in providing translations of SmartIMF into their native language.  Their contributions and hard work have helped make SmartIMF a better product for all users.  Please contact BraleBex if you would like to help translate SmartIMF into your language.")
            .AppendLine("")
            .AppendLine("French (and Web Page designs)")
            .AppendLine("  Jean Exemple")
            .AppendLine("  www.translator-one.example")
            .AppendLine("")
            .AppendLine("Russian")
            .AppendLine("  Ivan Sample")
            .AppendLine("  www.translator-two.example")
        End With

        With rtbCredits

            .Clear()
            ' Text is set before any styling because replacing Text discards earlier formatting.
            .Text = sb.ToString

            'Make a section of text a bullet and add styling (bold)
            .Select(.Text.IndexOf("French (and Web Page designs)"), Len("French (and Web Page designs)"))
            ' Only the first match is styled, so each heading must match its appended line exactly
            ' and appear nowhere earlier in the text.
            .SelectionBullet = True
            ' Keeps the current font family and size and adds bold.
            .SelectionFont = New Font(.SelectionFont, FontStyle.Bold)

            'Make a section of text a bullet and add styling (bold)
            .Select(.Text.IndexOf("Russian"), Len("Russian"))
            .SelectionBullet = True
            .SelectionFont = New Font(.SelectionFont, FontStyle.Bold)
        End With

    End Sub

#End Region

#Region "Control Events"

    ''' <summary>
    ''' LinkText goes to the shell, which opens it in the default browser.
    ''' </summary>
    Private Sub rtbCredits_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles rtbCredits.LinkClicked

        'PURPOSE: Open link in user's browser
        'PARAMETERS: Standard link clicked parameters
        'NOTES: None

        Process.Start(e.LinkText)
    End Sub

#End Region

End Class
