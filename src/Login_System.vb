Imports System.Data.SqlClient
Imports System.Management
Imports System.IO
Imports ZXing

Public Class Login_System
    ''' <summary>
    ''' Filled from the "pass" column of the matched user row on a successful login; within this
    ''' class it is only written, never read.
    ''' </summary>
    Private xPass As String

    ' URL tunggal untuk hosting: file .bin yang berisi exe aplikasi
    Private Const UrlUpdate As String = "https://updates.example/update/ixsadex/ixsadex.bin"

    ''' <summary>
    ''' The End statement stops the whole process at once, so no later form events such as
    ''' FormClosing run.
    ''' </summary>
    Private Sub BtnKeluar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        End
    End Sub

    ''' <summary>
    ''' Activated fires each time the form becomes active again, so the cursor always returns to the
    ''' user ID box.
    ''' </summary>
    Private Sub Login_System_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        TxtUserID.Focus()
    End Sub
    ''' <summary>
    ''' The False argument overwrites update.txt on each call, so only the last entry is kept. The
    ''' relative path resolves against the current working directory.
    ''' </summary>
    Sub WriteLogUpdateApp(ByVal Log As String) 'Membuat log untuk update aplikasi
        'File txt pada directory aplikasi
        Dim path As String = "update.txt"
        Using vwriter As IO.StreamWriter = New IO.StreamWriter(path, False)
            vwriter.WriteLine(Log)
        End Using
    End Sub
    ''' <summary>
    ''' Order matters here. Any leftover exe.old is removed first. The server version is read while
    ''' the connection opened for the company list is still open. The update check runs only after
    ''' CloseConn, because a successful update ends the process through Environment.Exit. Any
    ''' exception from these steps is shown as a message box and the form stays open.
    ''' </summary>
    Private Sub Login_System_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Label5.Text &= " | App Ver : " & Application.ProductVersion
            HapusSisaUpdate()
            OpenConn()

            ' Cek versi terbaru di server dulu
            Dim versiServer As String = AmbilVersiServer()

            CmbPerusahaan.Items.Clear()
            Using DR As SqlDataReader = Open("select * from perusahaan order by kode_perusahaan", False)
                Do While DR.Read
                    ' Each item reads "code - name". Login later splits this text on "-" to
                    ' recover both parts. For example, "P01 - Toko" gives the code "P01" and the
                    ' name "Toko".
                    CmbPerusahaan.Items.Add(DR.Item("Kode_perusahaan") & " - " & DR.Item("nama"))
                Loop
            End Using
            CloseConn()

            ' Jika ada update, proses update dulu sebelum login bisa dilanjut
            CekUpdateAplikasi(versiServer)
            ' If the perusahaan table returned no rows, this index is out of range. The exception
            ' is caught below and shown as a message.
            CmbPerusahaan.SelectedIndex = 0
            TxtUserID.Text = ""
            TxtPass.Text = ""
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CmbPerusahaan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbPerusahaan.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtUserID.Focus()
        End If
    End Sub

    Private Sub TxtUserID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtUserID.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtPass.Focus()
        End If

    End Sub

    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPass.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnLogin_Click(TxtPass, e)
        End If
    End Sub

    ''' <summary>
    ''' The checks run in order: company, then user ID, then password. The first empty field gets a
    ''' warning and the focus. After that, the company settings and account interfacing values are
    ''' loaded into shared variables, and only then are the credentials checked.
    ''' </summary>
    Private Sub BtnLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnLogin.Click
        If CmbPerusahaan.SelectedIndex = -1 Then
            MessageBox.Show("Perusahaan harus diisi terlebih dahulu . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbPerusahaan.Focus()
            Exit Sub
        End If
        If TxtUserID.Text.Trim.Length = 0 Then
            MessageBox.Show("User ID harus diisi terlebih dahulu . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtUserID.Focus()
            Exit Sub
        End If
        If TxtPass.Text.Trim.Length = 0 Then
            MessageBox.Show("Password harus diisi terlebih dahulu . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtPass.Focus()
            Exit Sub
        End If

        'Cek UserID dan Pass
        OpenConn()
        Dim x As String = CmbPerusahaan.Text
        ' Element 0 before the first "-" is the company code. It is trimmed before use in each
        ' query.
        xSplit = x.Split("-")
        Using DR As SqlDataReader = Open("select * from perusahaan where kode_perusahaan = '" & xSplit(0).Trim & "'", False)
            If DR.Read Then
                ' These company-level flags are copied straight from the row. When the code has no
                ' row, the defaults are 1, 1, empty text and 0.
                FlagDiskonJual = DR.Item("diskon_tingkat_jual")
                FlagDiskonBeli = DR.Item("diskon_tingkat_beli")
                StyleBB = DR.Item("style_buku_besar")
                xBatasDiskon = DR.Item("diskon")
            Else
                FlagDiskonJual = 1
                FlagDiskonBeli = 1
                StyleBB = ""
                xBatasDiskon = 0
            End If
        End Using

        ' Every interfacing column passes through General_Class.CekNULL. If the company has no
        ' interfacing row, all fourteen values are set to empty text instead.
        Using DA As SqlDataReader = Open("Select * from interfacing where kode_perusahaan = '" & xSplit(0).Trim & "'", False)
            If DA.Read Then
                KPersediaan = General_Class.CekNULL(DA.Item("Persediaan"))
                KPPNMasukan = General_Class.CekNULL(DA.Item("ppn_masukan"))
                KReturPembelian = General_Class.CekNULL(DA.Item("retur_pembelian"))
                KDiskonPembelian = General_Class.CekNULL(DA.Item("diskon_pembelian"))
                KChargeEDC = General_Class.CekNULL(DA.Item("charge_edc"))
                KPendapatanLain = General_Class.CekNULL(DA.Item("pendapatan_lain"))
                KPenjualan = General_Class.CekNULL(DA.Item("penjualan"))
                KPenjualanDO = General_Class.CekNULL(DA.Item("penjualan_do"))
                KReturPenjualan = General_Class.CekNULL(DA.Item("retur_penjualan"))
                KDiskonPenjualan = General_Class.CekNULL(DA.Item("diskon_penjualan"))
                KCustomerUmum = General_Class.CekNULL(DA.Item("customer_umum"))
                KHPP = General_Class.CekNULL(DA.Item("hpp"))
                KJasa = General_Class.CekNULL(DA.Item("Pendapatan_Jasa_Service"))
                KBarang = General_Class.CekNULL(DA.Item("Pendapatan_Barang_Service"))
            Else
                KPersediaan = ""
                KPPNMasukan = ""
                KReturPembelian = ""
                KDiskonPembelian = ""
                KChargeEDC = ""
                KPendapatanLain = ""
                KPenjualan = ""
                KPenjualanDO = ""
                KReturPenjualan = ""
                KDiskonPenjualan = ""
                KCustomerUmum = ""
                KHPP = ""
                KJasa = ""
                KBarang = ""
            End If
        End Using


        'Mengambil motherboard/CPU ID
        Dim searcher As New ManagementObjectSearcher("SELECT * FROM Win32_Processor")
        Dim ComputerID As String = ""

        ' The loop overwrites ComputerID on each pass, so with several processors only the last
        ' ProcessorId is kept.
        For Each mobo As ManagementObject In searcher.Get()
            ComputerID = mobo("ProcessorId").ToString()
        Next

        xSplit = CmbPerusahaan.Text.Split("-")
        ' The left outer joins let a user with no users_settings row, or no matching stock_owner,
        ' still log in. The joined columns then come back null.
        SQL = "select a.*,b.kode_proyek,b.kode_stock_owner,b.printer_thermal,c.kode_faktur "

        SQL &= "from users as a left outer join users_settings as b on a.kode_perusahaan = b.kode_perusahaan and a.userid = b.userid "
        SQL &= "left outer join stock_owner as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_stock_owner = c.kode_stock_owner "

        SQL &= "where a.kode_perusahaan = '" & xSplit(0).Trim & "' and "
        ' Single quotes in the user ID and password are doubled so they stay inside the SQL
        ' literals. The typed password is hashed on the server with hashbytes('MD5') and compared
        ' with the stored pass value.
        SQL &= "a.userid = '" & TxtUserID.Text.Replace("'", "''") & "' and a.pass = hashbytes('MD5', '" & TxtPass.Text.Replace("'", "''") & "')"
        Using DRX As SqlDataReader = Open(SQL, True)
            If DRX.Read Then
                ' The session values are set only when a row matched. UserID stores the trimmed,
                ' upper-cased text as typed, not the database value.
                KodePerusahaan = xSplit(0).Trim
                NamaPerusahaan = xSplit(1).Trim
                UserID = TxtUserID.Text.Trim.ToUpper
                xPass = DRX.Item("pass")
                UserName = DRX.Item("username").ToString.ToUpper
                UserLevel = DRX.Item("Userlevel").ToString.ToUpper()
                AccUserID = General_Class.CekNULL(DRX.Item("kode_account"))
                xProyek = General_Class.CekNULL(DRX.Item("kode_proyek"))
                xKodeSO = General_Class.CekNULL(DRX.Item("kode_stock_owner"))
                xInitial = General_Class.CekNULL(DRX.Item("kode_faktur"))
                xPThermal = General_Class.CekNULL(DRX.Item("printer_thermal"))

                ' The culture and UI culture switch to Indonesian here, so dates and numbers shown
                ' after login use that format.
                General.SetConnectionString(CServer, CDatabase, CUserId, CPassword)
                My.Application.ChangeCulture("id-id")
                My.Application.ChangeUICulture("id-id")
                ' A missing stock-owner code only triggers a warning. Login still continues to the
                ' menu.
                If xKodeSO = "" Then
                    MessageBox.Show("Kode cabang anda belum diset. " & Chr(13) & "Set kode cabang dari menu setting!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                ' The login form is hidden, not closed. The GoTo leaves the Using block, which
                ' still disposes the reader. Only this success path reaches the label and
                ' CloseConn; a failed match ends at Exit Sub.
                Dynamic_Menu.Show()
                Me.Hide()
                GoTo Baris
            End If
            ' This is reached only when the query returned no row for that company, user ID and
            ' password.
            MessageBox.Show("User ID/password tidak ditemukan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtPass.Text = ""
            TxtPass.Focus()
        End Using
        Exit Sub
Baris:
        CloseConn()

    End Sub
    Private Sub TxtUserID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtUserID.Leave
    End Sub

	Private Sub Button3_Click_1(ByVal sender As Object, ByVal e As System.EventArgs)

	End Sub

	Private Sub Label5_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label5.DoubleClick

	End Sub

    ''' <summary>
    ''' The processor ID is shown so it can be copied from the screen. If no processor is returned,
    ''' ComputerID stays empty and Clipboard.SetText raises an exception, since it rejects empty
    ''' text.
    ''' </summary>
    Private Sub Link1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Link1.LinkClicked
        Dim searcher As New ManagementObjectSearcher("SELECT * FROM Win32_Processor")
        Dim asd As String
        Dim ComputerID As String = ""

        For Each mobo As ManagementObject In searcher.Get()
            ComputerID = mobo("ProcessorId").ToString()
        Next

        asd = MessageBox.Show("Computer ID : " & ComputerID, "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        ' Salin teks ke clipboard
        Clipboard.SetText(ComputerID)

        ' Tampilkan notifikasi
        MessageBox.Show("Computer ID copied to clipboard!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Every barang row is read once. One UPDATE per row then sets kode_modal to
    ''' Dekripsi(EncryptKey, Val(harga_beli)), matched on urut. Val yields 0 for text with no
    ''' leading number. With an empty table, nothing is updated.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenConn()
        SQL = "select harga_beli,urut from barang"
        Using MyData = General_Module.Binding(SQL, False)
            Dim MyTable As DataTable
            Dim i As Integer
            MyTable = MyData.Tables("MyTable")
            If MyTable.Rows.Count <> 0 Then
                For i = 0 To MyTable.Rows.Count - 1
                    SQL = "Update barang set kode_modal = '" & Dekripsi(EncryptKey, Val(MyTable.Rows(i).Item("harga_beli"))) & "' "
                    SQL &= "where urut = '" & MyTable.Rows(i).Item("urut") & "'"
                    Execute(SQL, False)
                Next
            End If
            MyTable = Nothing
        End Using
        CloseConn()


    End Sub

    ''' <summary>
    ''' The query has no ORDER BY, so "top 1" takes whichever row the server returns first. The
    ''' result is empty text when there is no row, the value is null, or any error occurs.
    ''' CekUpdateAplikasi treats empty text as "no update". This call needs the connection opened in
    ''' Load.
    ''' </summary>
    Private Function AmbilVersiServer() As String
        Try
            Using myReader = Open("select top 1 version from app_version", False)
                If myReader.Read Then
                    If Not IsDBNull(myReader.Item("version")) Then
                        Return myReader.Item("version").ToString.Trim
                    End If
                End If
            End Using
        Catch ex As Exception
            ' abaikan, tidak bisa ambil versi dari server
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' An update leaves the previous exe renamed to exe.old. The restarted process deletes it here.
    ''' If the file is still locked, the error is ignored and deletion is retried on the next start.
    ''' </summary>
    Private Sub HapusSisaUpdate()
        Try
            Dim oldPath As String = Application.ExecutablePath & ".old"
            If IO.File.Exists(oldPath) Then IO.File.Delete(oldPath)
        Catch ex As Exception
            ' abaikan
        End Try
    End Sub

    ' Pola standar Windows self-update:
    ' - Download file update ke <exe>.new
    ' - Rename exe yang sedang berjalan -> <exe>.old (Windows membolehkan rename file yang sedang dijalankan)
    ' - Rename <exe>.new -> <exe>
    ' Jika pemasangan gagal, rollback otomatis agar aplikasi tidak hilang.
    Private Sub CekUpdateAplikasi(ByVal versiServer As String)
        ' Empty text means the version could not be read, so the application runs as it is.
        If versiServer = "" Then Exit Sub

        Dim verServer As Version
        Try
            verServer = New Version(versiServer)
        Catch ex As Exception
            Exit Sub ' Format versi server tidak valid
        End Try
        Dim versiApp As New Version(Application.ProductVersion)

        If verServer.CompareTo(versiApp) <= 0 Then Exit Sub ' Versi server <= versi aplikasi: tidak ada update

        MessageBox.Show("Tersedia versi baru " & verServer.ToString & " (versi Anda " & versiApp.ToString & ")." & Chr(13) & "Aplikasi akan diupdate sekarang.", "Update Aplikasi", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Dim exePath As String = Application.ExecutablePath
        Dim newPath As String = exePath & ".new"
        Dim oldPath As String = exePath & ".old"

        ' --- Download ke file sementara ---
        Dim dlg As New FormDownloadUpdate(UrlUpdate & "?v=" & verServer.ToString, newPath)
        ' Any result other than OK removes a partial .new file. A message appears only when the
        ' dialog reports an error text, so a plain cancel returns silently.
        If dlg.ShowDialog() <> DialogResult.OK Then
            HapusFile(newPath)
            If dlg.ErrorMessage <> "" Then
                MessageBox.Show("Update gagal : " & dlg.ErrorMessage & Chr(13) & "Aplikasi dijalankan dengan versi sekarang.", "Update Aplikasi", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            Exit Sub
        End If

        ' Validasi file hasil download: pastikan valid EXE (header MZ).
        If Not IsExeValid(newPath) Then
            HapusFile(newPath)
            MessageBox.Show("File update di server tidak valid / tidak ditemukan." & Chr(13) & "Aplikasi dijalankan dengan versi sekarang.", "Update Aplikasi", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Verifikasi versi file hasil download: harus sama dengan / lebih baru dari yang
        ' terdaftar di tabel App_Version. Jika file di web lebih lama -> stop update.
        Try
            ' A download older than the table version is rejected. Equal or newer versions are
            ' accepted. If FileVersion is missing or cannot be parsed, the exception is caught and
            ' installation continues.
            Dim verBaru As New Version(FileVersionInfo.GetVersionInfo(newPath).FileVersion)
            If verBaru.CompareTo(verServer) < 0 Then
                HapusFile(newPath)
                MessageBox.Show("File di web masih versi " & verBaru.ToString & ", sedangkan tabel App_Version versi " & verServer.ToString & "." & Chr(13) & "Aplikasi dijalankan dengan versi sekarang.", "Update Aplikasi", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Catch ex As Exception
            ' file version info tidak tersedia, lanjutkan
        End Try

        ' --- Pasang ---
        Try
            ' File.Move fails when the destination exists, so any stale .old is removed first.
            HapusFile(oldPath)
            IO.File.Move(exePath, oldPath)   ' rename running exe -> .old (boleh walau sedang dijalankan)
            IO.File.Move(newPath, exePath)   ' ganti dengan versi baru
        Catch ex As Exception
            ' Rollback: kembalikan exe lama jika sudah terlanjur di-rename.
            Try
                ' The exe is missing only when the first move succeeded and the second failed. In
                ' that case the old file is moved back so the application still starts next time.
                If Not IO.File.Exists(exePath) AndAlso IO.File.Exists(oldPath) Then
                    IO.File.Move(oldPath, exePath)
                End If
            Catch
            End Try
            HapusFile(newPath)
            MessageBox.Show("Gagal memasang update : " & ex.Message & Chr(13) & "Pastikan aplikasi tidak dipasang di folder Program Files.", "Update Aplikasi", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        ' --- Jalankan versi baru, tutup instance ini ---
        Process.Start(exePath)
        ' This instance ends immediately after launching the new exe. The new process then removes
        ' exe.old in HapusSisaUpdate.
        Environment.Exit(0)
    End Sub

    ' Sederhana: ukuran minimum + header "MZ" exe Windows.
    Private Function IsExeValid(ByVal path As String) As Boolean
        Try
            Dim fi As New System.IO.FileInfo(path)
            ' Files under 10 KB, or missing files, are rejected before the header is read. Any
            ' read error also returns False.
            If Not fi.Exists OrElse fi.Length < 10 * 1024 Then Return False
            Using fs As System.IO.FileStream = System.IO.File.OpenRead(path)
                Return fs.ReadByte() = &H4D AndAlso fs.ReadByte() = &H5A ' "MZ"
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Delete errors are swallowed, so callers can use this for cleanup on both success and failure
    ''' paths without extra error handling.
    ''' </summary>
    Private Sub HapusFile(ByVal path As String)
        Try
            If IO.File.Exists(path) Then IO.File.Delete(path)
        Catch ex As Exception
            ' abaikan
        End Try
    End Sub


End Class
