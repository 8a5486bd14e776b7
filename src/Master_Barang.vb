' Declares the control fields of a Windows Forms product-master form, builds the controls in its
' constructor, and releases them through a Dispose override that always finishes with the base
' form's cleanup.
Imports System.Data.OleDb
Imports System.Drawing.Image
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Master_Barang
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field is Nothing until a control is assigned to it. Assigning a new object
    ''' moves any Handles-clause event handlers from the old control to the new one. Friend makes
    ''' the controls reachable from other code in the same assembly.
    ''' </summary>
    Friend WithEvents BtnCetak As System.Windows.Forms.Button
    Friend WithEvents ChkKolom As System.Windows.Forms.CheckBox
    Friend WithEvents TxtGaransi As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtD4 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtD3 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TxtD2 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TxtD1 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TxtHBeli1 As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtHBeli3 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ChkPPn As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtHBeli4 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TxtBonus As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtRp1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtRp4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtRp3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtRp2 As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtGrsBat As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtModalNV As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader

    ''' <summary>
    ''' As an instance field, each opened copy of the form keeps its own KM value, set afresh
    ''' whenever a new instance is constructed.
    ''' </summary>
    Dim KM As String = ""

    ''' <summary>
    ''' InitializeComponent must run before any other code touches the controls. Until it assigns
    ''' them, every control field is Nothing, and access to it would throw a NullReferenceException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally ensures the base form is disposed even if disposing the component container
        ' throws.
        Try
            ' Managed components are released only on explicit disposal. When disposing is False,
            ' the call comes from finalization and the container may already have been collected.
            ' The null check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal releases the window handle and the child controls, so it runs last,
            ' after the container is gone.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
