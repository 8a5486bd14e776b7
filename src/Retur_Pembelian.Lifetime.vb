Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Retur_Pembelian
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form release its window handle and child controls even
        ' if disposing the component container throws.
        Try
            ' The container stays Nothing when the form has no non-visual components. When
            ' disposing is False the call comes from the finalizer, and other managed objects must
            ' not be touched then.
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
    ''' One ListViewItem is created for the life of the form. A ListViewItem can belong to only one
    ''' ListView at a time, and adding the same instance again throws ArgumentException. Each row
    ''' added needs either a fresh New ListViewItem or this instance after it has been removed.
    ''' </summary>
    Dim Lv As New ListViewItem

    ''' <summary>
    ''' InitializeComponent must run before any control field is read. Until it runs, every Friend
    ''' WithEvents field is Nothing. Code that touches the controls belongs after this call or in
    ''' the Load handler.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
