' Stand-in for the Crystal Reports runtime, namespace CrystalDecisions.Windows.Forms: the viewer shows as plain text what its report was handed.
Imports System.Drawing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    ''' <summary>
    ''' Shows the report set as ReportSource in a read-only text box: its name, title, record selection
    ''' formula, parameter values and the rows of its data source.
    ''' </summary>
    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly _content As New TextBox()
        Private _reportSource As Object

        Public Sub New()
            _content.Multiline = True
            _content.ReadOnly = True
            _content.WordWrap = False
            _content.ScrollBars = ScrollBars.Both
            _content.Font = New Font(FontFamily.GenericMonospace, 9.0F)
            _content.Dock = DockStyle.Fill
            Controls.Add(_content)
        End Sub

        Public Property ReportSource As Object
            Get
                Return _reportSource
            End Get
            Set(ByVal value As Object)
                _reportSource = value
                ShowReport()
            End Set
        End Property

        ''' <summary>There is no group tree to show; the setting is kept.</summary>
        Public Property DisplayGroupTree As Boolean = True

        ''' <summary>The text shown, as read by a user.</summary>
        Public ReadOnly Property ContentText As String
            Get
                Return _content.Text
            End Get
        End Property

        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible Then ShowReport()
        End Sub

        Private Sub ShowReport()
            Dim report = TryCast(_reportSource, ReportDocument)
            If report Is Nothing Then
                _content.Text = If(_reportSource Is Nothing, "", _reportSource.ToString())
            Else
                _content.Lines = report.ContentLines().ToArray()
            End If
        End Sub
    End Class

End Namespace
