' Designer part of a Windows Forms form class: the constructor builds the controls through
' InitializeComponent, the WithEvents fields expose them to event handlers, and Dispose releases
' the component container.
Imports System.Threading
Imports ZenvaLia.clsCommon
Imports Modbus
Imports System.Windows.Threading


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMdiMain
    Inherits System.Windows.Forms.Form

#Region "Global Declarations"
    Private HelpProcess As Process
    Private strMainTitle As String  ' Print Preview dialog box을 위한 title
    Private _fm As clsFormOption
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose (disposing is True) and only when
        ' one was created; the base form is disposed either way.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class attach to these controls' events.
    ''' </summary>
    Friend WithEvents Type4Ver4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControlProject As TabControlEX
    Friend WithEvents FILEMENU_IMPORT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSLogMessage As System.Windows.Forms.ToolStripMenuItem

End Class
