Imports System.IO
Imports System.Net
Imports System.Net.Cache
Imports System.ComponentModel

Public Class FormDownloadUpdate : Inherits Form

    Dim lblInfo As New Label, bar As New ProgressBar
    WithEvents btnBatal As New Button
    WithEvents wc As New WebClient
    Dim sw As New Stopwatch
    Dim _url As String, _target As String
    ''' <summary>
    ''' Stays empty after success or cancel; otherwise holds the exception message that came with an
    ''' Abort result.
    ''' </summary>
    Public ErrorMessage As String = ""

    Public Sub New(url As String, target As String)
        _url = url : _target = target
        Me.Text = "Update Aplikasi"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False : Me.MinimizeBox = False
        Me.ControlBox = False   ' Windows Form Controlbox Is used To change the (X) close button that appears on the top (Right) of the Window form 
        Me.ClientSize = New Size(480, 125)
        lblInfo.SetBounds(20, 18, 440, 20) : lblInfo.Text = "Menghubungi server..."
        bar.SetBounds(20, 45, 440, 22)
        btnBatal.SetBounds(360, 82, 100, 28) : btnBatal.Text = "Batal"
        Me.Controls.Add(lblInfo) : Me.Controls.Add(bar) : Me.Controls.Add(btnBatal)
    End Sub

    Protected Overrides Sub OnShown(e As System.EventArgs)
        MyBase.OnShown(e)
        ' The protocol flags are OR-ed together, and any exception from the assignment is
        ' swallowed so the download is still attempted.
        Try : ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls12 : Catch ex As Exception : End Try
        Try
            ' An existing file at the target path is removed first, so only the new download ends
            ' up there.
            If File.Exists(_target) Then File.Delete(_target)
            wc.CachePolicy = New RequestCachePolicy(RequestCacheLevel.NoCacheNoStore)   ' paksa bypass cache / ga nyangkut di proxy
            ' The stopwatch starts just before the request so the speed readout covers the whole
            ' transfer.
            sw.Start() : wc.DownloadFileAsync(New Uri(_url), _target)
        Catch ex As Exception
            ' Failures raised before the download starts (a bad URI, a locked target file) end the
            ' dialog here with Abort.
            ErrorMessage = ex.Message : Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        End Try
    End Sub

    Private Sub wc_DownloadProgressChanged(sender As Object, e As System.Net.DownloadProgressChangedEventArgs) Handles wc.DownloadProgressChanged
        ' 1048576 is 1024 × 1024 bytes, so 5242880 bytes received shows as 5.0 MB.
        Dim mbRecv As Double = e.BytesReceived / 1048576.0
        Dim mbTotal As Double
        ' The elapsed time is floored at 0.1 s so early events never divide by zero; 2 MB after
        ' 0.05 s reads as 20 MB/s.
        Dim sec As Double = Math.Max(0.1, sw.Elapsed.TotalSeconds), speed As Double = mbRecv / sec
        If e.TotalBytesToReceive > 0 Then
            ' The percentage is clamped to the bar's default 0–100 range before it is assigned.
            bar.Value = Math.Min(100, Math.Max(0, e.ProgressPercentage))
            mbTotal = e.TotalBytesToReceive / 1048576.0
            lblInfo.Text = String.Format("Mengunduh versi baru...  {0:0.0} / {1:0.0} MB  ({2:0.00} MB/detik)", mbRecv, mbTotal, speed)
        Else    ' Server ga kirim Content-Length (mis: ada proxy kantor strip header) - progress % makanya 0, tapi size/speed masih keliatan
            lblInfo.Text = String.Format("Mengunduh versi baru...  {0:0.0} MB  ({1:0.00} MB/detik)", mbRecv, speed)
        End If
    End Sub

    Private Sub wc_DownloadFileCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles wc.DownloadFileCompleted
        ' Cancelled is checked first because CancelAsync from the Batal button finishes the
        ' download through this event.
        If e.Cancelled Then
            ErrorMessage = "" : Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        ElseIf e.Error IsNot Nothing Then
            ErrorMessage = e.Error.Message : Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub
    Private Sub btnBatal_Click(sender As Object, e As System.EventArgs) Handles btnBatal.Click
        ' The button is disabled so repeat clicks do nothing, and the dialog closes only when the
        ' completed event reports Cancel.
        btnBatal.Enabled = False : lblInfo.Text = "Membatalkan..." : wc.CancelAsync()
    End Sub
End Class
