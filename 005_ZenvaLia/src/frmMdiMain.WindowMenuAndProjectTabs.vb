' Drives the MDI main window's Window menu and its project tabs: menu items arrange or close the
' child windows, and switching tabs calls comDisp. Double-clicking a tab opens frmProjectName,
' seeded from the GL_System.Project entry named by the tab's Tag. The dialog's values are copied
' back unless it was cancelled.
Option Strict Off
Option Explicit On
Imports System
Imports ActiproSoftware.UIStudio.Dock
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Net.Mail


Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Imports FarPoint.Win.Spread.CellType

Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports System.Windows.Forms
Imports C1.C1Excel
Imports VB = Microsoft.VisualBasic
Partial Public Class frmMdiMain
    Inherits System.Windows.Forms.Form

#Region "윈도우메뉴 메뉴 이벤트"
    Private Sub WINDOWSMENU_CASCADE_Click(sender As System.Object, e As EventArgs) Handles WINDOWSMENU_CASCADE.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub
    Private Sub WINDOWSMENU_TILEV_Click(sender As System.Object, e As EventArgs) Handles WINDOWSMENU_TILEV.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub
    Private Sub WINDOWSMENU_TILEH_Click(sender As System.Object, e As EventArgs) Handles WINDOWSMENU_TILEH.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
    Private Sub WINDOWSMENU_CLOSE_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles WINDOWSMENU_CLOSE.Click
        Dim fmNewChild As Form
        ' MdiChildren returns an array copy, so closing children inside the loop does not disturb
        ' the iteration.
        For Each fmNewChild In Me.MdiChildren
            fmNewChild.Close()
        Next fmNewChild
    End Sub
#End Region
    Private Sub TabControlProject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlProject.SelectedIndexChanged
        comDisp()
    End Sub
    Private Sub TabControlProject_DoubleClick(sender As Object, e As EventArgs) Handles TabControlProject.DoubleClick
        Dim Idx As Integer
        Dim R As DialogResult
        Dim pos As Point
        Dim n As Integer

        ' With no projects loaded there is no entry to edit.
        If GL_System.ProjectCnt <= 0 Then Exit Sub
        ' The tab's Tag holds the project index, which need not equal the tab position; Option
        ' Strict Off lets the Object Tag convert to Integer.
        Idx = TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag

        pos = Control.MousePosition
        frmProjectName.Left = pos.X
        frmProjectName.Top = pos.Y

        frmProjectName.ProjectName = GL_System.Project(Idx).Name
        frmProjectName.PIdx = Idx
        ' Sizes CName to SpindleCnt; for SpindleCnt 3 the indices are 0 to 2, and for 0 the array
        ' is empty and the loops are skipped.
        ReDim frmProjectName.CName(GL_System.Project(Idx).SpindleCnt - 1)
        For n = 0 To GL_System.Project(Idx).SpindleCnt - 1
            frmProjectName.CName(n) = GL_System.Project(Idx).CName(n)
        Next n
        R = frmProjectName.ShowDialog
        ' Any result other than Cancel commits the edits.
        If R <> Windows.Forms.DialogResult.Cancel Then
            GL_System.Project(Idx).Name = frmProjectName.ProjectName
            For n = 0 To GL_System.Project(Idx).SpindleCnt - 1
                GL_System.Project(Idx).CName(n) = frmProjectName.CName(n)
            Next n
            ' Update = 1 marks the project changed, and export is enabled.
            GL_System.Project(Idx).Update = 1
            TabControlProject.TabPages(TabControlProject.SelectedIndex).Text = frmProjectName.ProjectName
            projectTreeMake(Idx)
            FILEMENU_EXPORT.Enabled = True
        End If
        ' The dialog's fields are all read above, so disposal must stay last.
        frmProjectName.Dispose()
    End Sub
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs)
    End Sub

End Class
