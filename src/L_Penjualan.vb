' Holds the designer-managed part of a Windows Forms form. The constructor builds the form through
' InitializeComponent, and Dispose releases the designer's component container before the base
' form cleans up. The WithEvents fields hold the form's text boxes, combo boxes, list views, check
' box and buttons, so event handlers can bind to them with Handles clauses. The imports let this
' class use Module1 members and Crystal Reports engine types without qualifying them.
Imports IxsaDex.Module1
Imports CrystalDecisions.CrystalReports.Engine
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class L_Penjualan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent is the only construction step, so any setup added here should come after
    ''' it, once the controls exist.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form still disposes even if disposing the
        ' components throws.
        Try
            ' The components container can be Nothing when no designer components were added, so
            ' it is checked before use.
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
    ''' Because these fields are WithEvents, assigning a new control to one moves its Handles-bound
    ''' event handlers to the new control.
    ''' </summary>
    Friend WithEvents TxtNamaCust As System.Windows.Forms.TextBox
    Friend WithEvents TxtKdCust As System.Windows.Forms.TextBox
    Friend WithEvents CmbKat As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CmbSales As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LCustomer As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CmbJenis As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents BtnCetak As System.Windows.Forms.Button
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents CmbMerkBrg As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CmbJnsBrg As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents BtnClear As System.Windows.Forms.Button
    Friend WithEvents BtnCA As System.Windows.Forms.Button
    Friend WithEvents BtnPindah As System.Windows.Forms.Button
    Friend WithEvents LBarang1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LBarang As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TxtKdBarang As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CmbKatBrg As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmbValue As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CmbSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label

    ''' <summary>
    ''' A plain Dim at class level is Private, so Ext is visible only inside this class and starts
    ''' as Nothing until something assigns it.
    ''' </summary>
    Dim Ext As String
End Class
