' Runs a stock-opname scanning screen: an opname header is chosen or created, then each scanned
' number is looked up in purchase_details and saved as one row in opname_details. Kosong resets
' the screen and proposes a new date-based opname code. Leaving TxtKdOp loads a saved header and
' its scanned rows, and pressing Enter in TxtScan creates the header on first use and then records
' the scan. The shared Skip flag stops a loaded header's date from regenerating the code. Database
' work in each handler sits between OpenConn and CloseConn, and TxtJlh and TxtTotal are rebuilt
' from the rows in L1 after every change.
Imports System.Data.SqlClient

Partial Public Class Opname
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a quoted SQL literal. Nothing and DBNull
    ''' become an empty string.
    ''' Numbers are written with a decimal point, whatever the culture.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        Return Convert.ToString(Value, Globalization.CultureInfo.InvariantCulture).Replace("'", "''")
    End Function

    ''' <summary>
    ''' This is the only call to Kosong with True, so the selection options get their defaults only
    ''' when the form first opens.
    ''' </summary>
    Private Sub Opname_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Kosong(True)
        TglOpname.Focus()
    End Sub

    ''' <summary>
    ''' Resets the form for a new opname. Exception decides whether RBAll, TxtBerapa and CmbUrut are
    ''' reset too, so a refresh keeps the user's chosen selection mode.
    ''' </summary>
    Private Sub Kosong(ByVal Exception As Boolean)
        ' Clearing Skip lets TglOpname_ValueChanged regenerate the code again after a saved opname
        ' was loaded.
        Skip = False

        ' Fourteen columns, indices 0 to 13, in the same order as the sub-items added for each
        ' scanned row.
        L1.Columns(0).Width = 60
        L1.Columns(1).Width = 87
        L1.Columns(2).Width = 116
        L1.Columns(3).Width = 77
        L1.Columns(4).Width = 159
        L1.Columns(5).Width = 75
        L1.Columns(6).Width = 67
        L1.Columns(7).Width = 60
        L1.Columns(8).Width = 31
        L1.Columns(9).Width = 80
        L1.Columns(10).Width = 80
        L1.Columns(11).Width = 85
        L1.Columns(12).Width = 150
        L1.Columns(13).Width = 80

        TglOpname.Enabled = True
        TglOpname.Value = GetServerDate()
        OpenConn()
        TxtKdOp.ReadOnly = False
        ' The prefix is the date as yyMMdd plus "OP", eight characters in all, which is matched
        ' against Left(kode_opname,8). The number from Get_Last_Number is appended, so codes
        ' restart per date and company.
        TxtKdOp.Text = Format(TglOpname.Value, "yyMMdd") & "OP" & General_Class.Get_Last_Number("opname", "kode_opname", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(kode_opname,8)", Format(TglOpname.Value, "yyMMdd") & "OP")

        CmbSO.Items.Clear()
        ' "GABUNGAN" always sits at index 0 ahead of the codes read from the database, and it is
        ' the default selection.
        CmbSO.Items.Add("GABUNGAN")
        Using RsSO As SqlDataReader = Open("select kode_stock_owner from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' order by kode_stock_owner", False)
            While RsSO.Read
                CmbSO.Items.Add(RsSO("kode_stock_owner"))
            End While
        End Using
        CmbSO.SelectedIndex = 0

        CmbJenis.Items.Clear()
        CmbJenis.Items.Add("GABUNGAN")
        Using RsJEnis As SqlDataReader = Open("select kode_jenis from jenis_barang where kode_perusahaan = '" & KodePerusahaan & "' order by kode_jenis", False)
            While RsJEnis.Read
                CmbJenis.Items.Add(RsJEnis("kode_jenis"))
            End While
        End Using
        CmbJenis.SelectedIndex = 0

        LvMerk.Items.Clear()
        ' Grouping by kode_merk gives each brand once, and every brand starts checked.
        Using RsMerk As SqlDataReader = Open("select kode_merk from merk_barang where kode_perusahaan = '" & KodePerusahaan & "' group by kode_merk order by kode_merk", False)
            While RsMerk.Read
                Lv = LvMerk.Items.Add(RsMerk("kode_merk"))
                Lv.Checked = True
            End While
        End Using

        CloseConn()

        TxtKet.ReadOnly = False
        TxtKet.Text = ""
        TxtScan.Text = ""
        L1.Items.Clear()

        If Exception Then
            RBAll.Checked = True
            TxtBerapa.Text = "5"
            CmbUrut.Items.Clear()
            CmbUrut.Items.Add("ASC")
            CmbUrut.Items.Add("DESC")
            CmbUrut.SelectedIndex = 0
        End If

        TxtJlh.Text = "0"
        TxtTotal.Text = "0"
        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date
        ' ChkCari, BtnCetak and TxtKdBrg stay disabled until TxtKdOp_Leave loads an existing
        ' opname.
        ChkCari.Checked = False
        ChkCari.Enabled = False

        BtnCetak.Enabled = False

        TxtKdBrg.Text = ""
        TxtKdBrg.ReadOnly = True
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        ' Passing False keeps RBAll/RBHalf, TxtBerapa and CmbUrut as the user left them.
        Kosong(False)
        TglOpname.Focus()
    End Sub

    Private Sub TglOpname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglOpname.KeyPress
        If e.KeyChar = Chr(13) Then TxtKdOp.Focus()
    End Sub

    Private Sub TglOpname_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TglOpname.ValueChanged
        ' While Skip is True, the date was set from a saved header, and its code must not be
        ' replaced.
        If Skip Then Exit Sub
        TxtKdOp.Text = Format(TglOpname.Value, "yyMMdd") & "OP" & General_Class.Get_Last_Number("opname", "kode_opname", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(kode_opname,8)", Format(TglOpname.Value, "yyMMdd") & "OP")
    End Sub

    Private Sub TxtKdOp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdOp.KeyPress
        If e.KeyChar = Chr(13) Then TxtKet.Focus()
    End Sub

    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then TxtScan.Focus()
        ' An apostrophe typed into the remark is dropped before it reaches the text.
        If e.KeyChar = "'" Then e.KeyChar = ""
    End Sub

    ''' <summary>
    ''' On Enter, this makes sure the opname header exists, then records the scanned number as one
    ''' counted unit. Any key that is not a digit or backspace is then discarded.
    ''' </summary>
    Private Sub TxtScan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtScan.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtKdOp.Text.Trim.Length = 0 Then
                MessageBox.Show("Kode opname harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtKdOp.Focus()
                Exit Sub
            End If

            OpenConn()

            ' One server timestamp is used for both the saved row and the displayed row. The
            ' delete handler finds a scan by no_urut together with this text, so the two values
            ' must match.
            Dim ServerDate As Date = GetServerDate()

            SQL = "Select kode_opname from opname where kode_perusahaan = '" & KodePerusahaan & "' and kode_opname = '" & TxtKdOp.Text.Replace("'", "''") & "'"
            Using Rs As SqlDataReader = Open(SQL, False)
                ' No header with this code exists yet, so the user confirms and the header is
                ' inserted. The reader is closed first so the insert does not run while it is
                ' still open.
                If Not Rs.Read Then
                    Rs.Close()
                    Dim Y As String
                    Y = MessageBox.Show("Anda sedang membuat kode opname baru, yakin?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If Y = vbNo Then CloseConn() : Exit Sub

                    ' After the header is saved, its date, code and remark are locked so later
                    ' scans attach to it.
                    TglOpname.Enabled = False
                    TxtKdOp.ReadOnly = True
                    TxtKet.ReadOnly = True

                    SQL = "Insert Into Opname (kode_perusahaan,kode_opname,tanggal,keterangan,userid)"
                    SQL &= "Values('" & KodePerusahaan & "','" & TxtKdOp.Text.Trim.ToUpper.Replace("'", "''") & "','"
                    SQL &= Format(TglOpname.Value, "yyyy-MM-dd") & "','" & TxtKet.Text.Trim.ToUpper.Replace("'", "''") & "','" & UserID & "')"
                    Execute(SQL, False)
                End If
            End Using

            ' The scanned text is matched against urut. Only the first row returned is used.
            SQL = "Select * from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and urut = '" & TxtScan.Text.Replace("'", "''") & "'"

            Using Rst As DataSet = Binding(SQL, False)
                With Rst.Tables("MyTable")
                    If .Rows.Count <> 0 Then
                        SQL = "Insert Into opname_details (kode_perusahaan,kode_opname,kode_stock_owner,kode_jenis,kode_merk,"
                        SQL &= "kode_kategori,kode_barang,kode_modal,kode_supplier,no_urut,tgl_jam_scan,jumlah,harga_beli,"
                        SQL &= "harga_jual,userid)"
                        SQL &= "Values('" & KodePerusahaan & "','" & TxtKdOp.Text.Trim.ToUpper.Replace("'", "''") & "','"

                        SQL &= SqlText(.Rows(0).Item("kode_stock_owner")) & "','"

                        SQL &= SqlText(.Rows(0).Item("kode_jenis")) & "','"

                        SQL &= SqlText(.Rows(0).Item("kode_merk")) & "','"

                        SQL &= SqlText(.Rows(0).Item("kode_kategori")) & "','"

                        SQL &= SqlText(.Rows(0).Item("kode_barang")) & "','"

                        SQL &= SqlText(.Rows(0).Item("kode_modal")) & "','"

                        SQL &= SqlText(.Rows(0).Item("kode_supplier")) & "','"

                        SQL &= SqlText(.Rows(0).Item("urut")) & "','"
                        ' Each scan is stored with jumlah fixed at 1. Repeated scans of the same
                        ' number add separate rows that differ only in tgl_jam_scan.
                        SQL &= Format(ServerDate, "yyyy-MM-dd HH:mm:ss") & "','1','"
                        SQL &= SqlText(.Rows(0).Item("harga")) & "','"
                        SQL &= SqlText(.Rows(0).Item("harga_jual")) & "','" & UserID & "')"
                        Execute(SQL, False)

                        ' Sub-item positions matter: 7 is the sequence number, 8 the quantity "1",
                        ' 9 and 11 both show harga, and 12 the timestamp. The totals and the
                        ' delete handler read these positions.
                        Lv = L1.Items.Add(.Rows(0).Item("kode_stock_owner"))
                        Lv.SubItems.Add(.Rows(0).Item("kode_jenis"))
                        Lv.SubItems.Add(.Rows(0).Item("kode_merk"))
                        Lv.SubItems.Add(.Rows(0).Item("kode_kategori"))
                        Lv.SubItems.Add(.Rows(0).Item("kode_barang"))
                        Lv.SubItems.Add(.Rows(0).Item("kode_modal"))
                        Lv.SubItems.Add(.Rows(0).Item("kode_supplier"))
                        Lv.SubItems.Add(.Rows(0).Item("urut"))
                        Lv.SubItems.Add("1")
                        Lv.SubItems.Add(Format(.Rows(0).Item("harga"), "N0"))
                        Lv.SubItems.Add(Format(.Rows(0).Item("harga_jual"), "N0"))
                        Lv.SubItems.Add(Format(.Rows(0).Item("harga"), "N0"))
                        Lv.SubItems.Add(Format(ServerDate, "yyyy-MM-dd HH:mm:ss"))
                        Lv.SubItems.Add(UserID)
                    Else
                        MessageBox.Show("Nomor urut tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End With
            End Using

            CloseConn()

            TxtScan.Text = ""
            TxtScan.Focus()

            ' The totals are recomputed from every row in L1, quantity from column 8 and value
            ' from column 11. The N0-formatted text goes through ChangeDotToNothing before it is
            ' summed.
            Jumlah = 0
            Total = 0

            For i As Integer = 0 To L1.Items.Count - 1
                Jumlah += ChangeDotToNothing(L1.Items(i).SubItems(8).Text)
                Total += ChangeDotToNothing(L1.Items(i).SubItems(11).Text)
            Next

            TxtJlh.Text = Jumlah
            TxtTotal.Text = Format(Total, "N0")
        End If

        ' Enter is also discarded here once it has been handled, so TxtScan only ever receives
        ' digits.
        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8)) Then e.KeyChar = ""
    End Sub

    ''' <summary>
    ''' If the typed code names a saved opname, this locks its header and loads its detail rows into
    ''' L1. Otherwise it resets the form.
    ''' </summary>
    Private Sub TxtKdOp_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdOp.Leave
        If TxtKdOp.Text.Trim.Length = 0 Then Exit Sub
        If Skip Then Exit Sub

        OpenConn()

        SQL = "select * from opname where kode_perusahaan = '" & KodePerusahaan & "' and kode_opname = '" & TxtKdOp.Text.Replace("'", "''") & "'"
        Using RsOpname As SqlDataReader = Open(SQL, False)
            If RsOpname.Read() Then
                ' Skip is set before TglOpname.Value changes, so the resulting ValueChanged does
                ' not overwrite the loaded code.
                Skip = True
                TglOpname.Value = RsOpname.Item("tanggal")
                TglOpname.Enabled = False

                TxtKdOp.Text = RsOpname.Item("kode_opname")
                TxtKdOp.ReadOnly = True

                TxtKet.Text = RsOpname.Item("keterangan")
                TxtKet.ReadOnly = True

                ChkCari.Enabled = True
                TxtKdBrg.ReadOnly = False
                BtnCetak.Enabled = True
            Else
                ' An unknown code resets the form, and Kosong replaces the typed code with a
                ' freshly generated one.
                Kosong(False)
                TxtKet.Focus()
                RsOpname.Close()
                CloseConn()
                Exit Sub
            End If
        End Using

        Jumlah = 0
        Total = 0

        ' Only RBHalf limits the rows. TOP uses Val(TxtBerapa.Text), so text that is not numeric
        ' gives TOP 0 and no rows.
        If RBAll.Checked Then
            SQL = "Select * "
        ElseIf RBHalf.Checked Then
            SQL = "Select top " & Val(TxtBerapa.Text) & " * "
        Else
            SQL = "Select * "
        End If

        SQL &= "from opname_details where kode_perusahaan = '" & KodePerusahaan & "' and kode_opname = '" & TxtKdOp.Text.Replace("'", "''") & "' "
        SQL &= "order by urutan_scan "

        ' The direction is appended only for RBHalf. For example, "5" with "DESC" shows the last
        ' five scans, while other modes use the default ascending order.
        If RBHalf.Checked Then
            If String.Equals(CmbUrut.Text.Trim, "DESC", StringComparison.OrdinalIgnoreCase) Then
                SQL &= "DESC"
            Else
                SQL &= "ASC"
            End If
        End If

        L1.Items.Clear()
        Using RsOpnamedetail As SqlDataReader = Open(SQL, False)

            While RsOpnamedetail.Read
                ' DoEvents keeps the form responsive while many rows load.
                Application.DoEvents()
                ' Here Jumlah counts rows rather than summing the jumlah column, which matches as
                ' long as each row holds 1.
                Jumlah += 1
                Total += RsOpnamedetail.Item("harga_beli")

                Lv = L1.Items.Add(RsOpnamedetail.Item("kode_stock_owner"))
                Lv.SubItems.Add(RsOpnamedetail.Item("kode_jenis"))
                Lv.SubItems.Add(RsOpnamedetail.Item("kode_merk"))
                Lv.SubItems.Add(RsOpnamedetail.Item("kode_kategori"))
                Lv.SubItems.Add(RsOpnamedetail.Item("kode_barang"))
                Lv.SubItems.Add(RsOpnamedetail.Item("kode_modal"))
                Lv.SubItems.Add(RsOpnamedetail.Item("kode_supplier"))
                Lv.SubItems.Add(RsOpnamedetail.Item("no_urut"))
                Lv.SubItems.Add(RsOpnamedetail.Item("jumlah"))
                Lv.SubItems.Add(Format(RsOpnamedetail.Item("harga_beli"), "N0"))
                Lv.SubItems.Add(Format(RsOpnamedetail.Item("harga_jual"), "N0"))
                Lv.SubItems.Add(Format(RsOpnamedetail.Item("harga_beli"), "N0"))
                Lv.SubItems.Add(Format(RsOpnamedetail.Item("tgl_jam_scan"), "yyyy-MM-dd HH:mm:ss"))
                Lv.SubItems.Add(RsOpnamedetail.Item("userid"))
            End While
        End Using

        TxtScan.Focus()

        TxtJlh.Text = Jumlah
        TxtTotal.Text = Format(Total, "N0")

        CloseConn()

    End Sub

    ''' <summary>
    ''' Deletes the focused scan from opname_details and from L1 after confirmation, then recomputes
    ''' the totals from the remaining rows.
    ''' </summary>
    Private Sub HapusToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HapusToolStripMenuItem.Click
        Dim Y As String
        Y = MessageBox.Show("Hapus data " & L1.FocusedItem.SubItems(4).Text & " " & "(" & L1.FocusedItem.SubItems(7).Text & ")" & " ?", "Hapus data", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Y = vbYes Then
            OpenConn()
            SQL = "Delete From opname_details where kode_perusahaan = '" & KodePerusahaan & "' and kode_opname = '" & TxtKdOp.Text.Replace("'", "''") & "' and "
            ' The delete is keyed on the sequence number (column 7) and the exact timestamp text
            ' (column 12), so only that one scan of a repeated number is removed.
            SQL &= "no_urut = '" & SqlText(L1.FocusedItem.SubItems(7).Text) & "' and tgl_jam_scan = '" & SqlText(L1.FocusedItem.SubItems(12).Text) & "'"
            Execute(SQL, False)
            L1.FocusedItem.Remove()

            ' Column texts are added straight into the numeric totals, relying on Visual Basic's
            ' implicit string-to-number conversion.
            Jumlah = 0
            Total = 0

            For i As Integer = 0 To L1.Items.Count - 1
                Jumlah += L1.Items(i).SubItems(8).Text
                Total += L1.Items(i).SubItems(11).Text
            Next

            TxtJlh.Text = Jumlah
            TxtTotal.Text = Format(Total, "N0")

            CloseConn()
        End If

    End Sub
End Class
