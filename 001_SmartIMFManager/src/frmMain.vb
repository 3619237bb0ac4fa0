' Designer half of the main form: it declares the controls, a few state flags, disposal of the
' component container and a constructor that runs InitializeComponent. Option Compare Text makes
' =, <>, Like and other string comparisons in this file ignore case.
Option Compare Text

Imports System.Threading


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure MyBase.Dispose still runs even if disposing the container throws.
        Try
            ' components stays Nothing when no container was created, and it is disposed only on
            ' an explicit Dispose call (disposing True), not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods elsewhere in the class handle these controls' events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents dgvSpam As System.Windows.Forms.DataGridView
    Friend WithEvents SpamBS As System.Windows.Forms.BindingSource
    Friend WithEvents dsDGV As SmartIMFManager.dsDGV
    Friend WithEvents colFileName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFileDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHeaderTO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHeaderFROM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHeaderSUBJECT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSCL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mnuSpamDigest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnxFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnxShowAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWhiteListRulesImportTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuWhiteListRulesImportIMFCompanion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuWhiteListRulesImportCSV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuApplyLastFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnxApplyLastFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCheckForUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuStatusCheck As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' With no initializer this flag starts as False, the same value the explicit initializers
    ''' below give.
    ''' </summary>
    Public loadMsg As Boolean

    Public serviceStatusUpdating As Boolean

    ''' <summary>
    ''' A class-level Dim is Private, so unlike the Public flags this one is visible only inside
    ''' frmMain.
    ''' </summary>
    Dim badPath As Boolean = False

    Public regBail As Boolean = False

    ''' <summary>
    ''' Starts as an empty string rather than Nothing.
    ''' </summary>
    Dim oePath As String = String.Empty

    Dim searching As Boolean = False

    ''' <summary>
    ''' The control fields have no initializers, so they hold Nothing until InitializeComponent
    ''' runs, and any setup that touches them must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
