Imports System.Windows.Forms

Public Class frmSettings

    Private Sub frmSettings_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' The grid edits the shared oSettings object directly, and clicking Save writes it to the
        ' XML file.
        pgSettings.SelectedObject = oSettings
        pgSettings.Refresh()

    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click

        XMLSettings("save")
        Me.Close()

    End Sub

End Class
