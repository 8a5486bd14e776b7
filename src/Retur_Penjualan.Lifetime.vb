<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Retur_Penjualan
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This one ListViewItem is created with the form and lives as long as it does. A ListViewItem
    ''' can belong to only one ListView at a time, and adding it to a second list while it is still
    ''' in the first throws ArgumentException.
    ''' </summary>
    Dim Lv As New ListViewItem
    Dim KodeVoucher As String

    ''' <summary>
    ''' InitializeComponent must run before any other code in the constructor touches a control.
    ''' Until it runs, every WithEvents field here is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes MyBase.Dispose run even when disposing the components container
        ' throws. Without it, the form's own handle and controls would not be released.
        Try
            ' disposing is False when the call comes from the finalizer, and other managed objects
            ' must not be touched then. components stays Nothing until something is added to it,
            ' so it needs the check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This must stay last, so the base form releases its handle after the container's
            ' components are gone.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
