' Builds the printouts and the item lookup for this form. For the two report buttons, the same
' filters are built twice. They go first into an SQL query that only checks whether any rows
' exist. They then go into a Crystal Reports record selection formula, which is shown through
' Print_Form. The lookup fills L1 from opname_details and updates the count and total boxes. These
' handlers share the module-level SQL, CRSF, Jumlah, Total and Lv values. Each handler calls
' OpenConn before querying and CloseConn afterwards. Option Compare Text makes string comparisons
' here, such as InStr, ignore case.
Option Compare Text

Imports System.Data.SqlClient



Partial Public Class Opname
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only while the item lookup reads rows. Because that loop calls Application.DoEvents,
    ''' another Enter in TxtKdBrg can fire mid-read, and this flag makes that second call return at
    ''' once.
    ''' </summary>
    Private Memuat As Boolean

 
    ''' <summary>
    ''' Enter moves focus to CmbUrut, and only digits and backspace are accepted as typed
    ''' characters.
    ''' </summary>
    Private Sub TxtBerapa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBerapa.KeyPress
        If e.KeyChar = ChrW(13) Then
            CmbUrut.Focus()
        End If
        ' Enter is not a digit, so it is also replaced here after focusing. Setting KeyChar to
        ' ChrW(0) stops the character from reaching the text box.
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = ChrW(8)) Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

 
    ''' <summary>
    ''' Prints the detail report for the chosen date range, filtered by the two combo boxes and by
    ''' any checked items in LvMerk.
    ''' </summary>
    Private Sub BtnCDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCDetail.Click
        ' A reversed range resets both pickers to today and aborts before any connection is
        ' opened.
        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Tanggal 1 tidak boleh lebih dari tanggal 2 . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
            Tgl1.Focus()
            Exit Sub
        End If

        OpenConn()

        ' Selects only kode_perusahaan to test whether any rows match. The report itself is
        ' limited by the selection formula built below.
        SQL = "select a.kode_perusahaan "
        SQL = SQL + "from Opname as a inner join opname_details as b on a.kode_perusahaan = b.kode_perusahaan and " & _
        "a.kode_opname = b.kode_opname "
        SQL = SQL + "where a.kode_perusahaan = '" + KodePerusahaan + "' and " & _
        "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd") & "'"
        ' Index 0 adds no filter. Any higher index filters on the shown text, with single quotes
        ' doubled for SQL.
        If CmbSO.SelectedIndex > 0 Then
            SQL = SQL + "and b.kode_stock_owner = '" & Replace(CmbSO.Text, "'", "''") & "'"
        End If
        If CmbJenis.SelectedIndex > 0 Then
            SQL = SQL + "and b.kode_jenis = '" & Replace(CmbJenis.Text, "'", "''") & "'"
        End If

        ' Tanda marks the first checked item so no leading comma is written. Label collects the
        ' names in square brackets for the Crystal formula, and NLabel collects them in
        ' parentheses for the SQL IN clause. Tand gets one character per item. For example, A
        ' checked, B unchecked and C checked gives Tand "101", NLabel "('A','C')" and Label
        ' "['A','C']".
        Dim Tanda As Boolean = True
        Dim Label As String = "["
        Dim NLabel As String = "("
        Dim Tand As String = ""
        ' A nonzero count converts to True.
        If LvMerk.Items.Count Then
            For i = 0 To LvMerk.Items.Count - 1
                If LvMerk.Items.Item(i).Checked Then
                    Tand = Tand + "1"

                    If Tanda = True Then
                        Label = Label + "'" & LvMerk.Items.Item(i).Text & "'"
                        NLabel = NLabel + "'" & Replace(LvMerk.Items.Item(i).Text, "'", "''") & "'"
                        Tanda = False
                    Else
                        Label = Label + ",'" & LvMerk.Items.Item(i).Text & "'"
                        NLabel = NLabel + ",'" & Replace(LvMerk.Items.Item(i).Text, "'", "''") & "'"
                    End If
                Else
                    Tand = Tand + "0"
                End If
            Next
            Label = Label + "]"
            NLabel = NLabel + ")"
            ' InStr returns a position above zero only when some item was checked. With nothing
            ' checked, no IN clause is added, so an empty "()" never reaches the query.
            If InStr(Tand, "1") Then
                SQL = SQL + "and b.kode_merk in " + NLabel
            End If
        End If

        ' The DataSet returned by Binding is expected to hold a table named "MyTable". It is
        ' disposed when the block ends.
        Using DS As DataSet = Binding(SQL, False)
            If DS.Tables("MyTable").Rows.Count Then
                Dim Report As New Opname_Detail

                With Print_Form
                    ' The report gets the DataSet and the database logon values before its filter
                    ' is set.
                    Report.SetDataSource(DS)
                    Report.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                    ' Repeats the SQL filters in Crystal formula syntax, with dates between #
                    ' signs and the brand list in array brackets. Both sets of filters must stay
                    ' in step, or the report will show rows the existence check did not count.
                    CRSF = "{Opname.Kode_Perusahaan} = '" & KodePerusahaan & "' and "
                    CRSF = CRSF & "{Opname.tanggal} >= #" & Format(Tgl1.Value, "yyyy-MM-dd") & "# and {Opname.tanggal} <= #" & Format(Tgl2.Value, "yyyy-MM-dd") & "#"
                    If CmbSO.SelectedIndex > 0 Then
                        CRSF = CRSF + "and {Opname_Details.Kode_Stock_Owner} = '" & CmbSO.Text & "'"
                    End If
                    If CmbJenis.SelectedIndex > 0 Then
                        CRSF = CRSF + "and {Opname_Details.Kode_Jenis} = '" & CmbJenis.Text & "'"
                    End If

                    If LvMerk.Items.Count Then
                        If InStr(Tand, "1") Then
                            CRSF = CRSF + "And {Opname_Details.Kode_Merk} in " + Label
                        End If
                    End If

                    Report.RecordSelectionFormula = CRSF

                    ' The same period text goes into the report title and the viewer window
                    ' caption.
                    Report.SummaryInfo.ReportTitle = "Periode : " & Format(Tgl1.Value, "dd-MMM-yyyy") & " s/d " & Format(Tgl2.Value, "dd-MMM-yyyy")
                    .Text = "Detail Opname Periode : " & Format(Tgl1.Value, "dd-MMM-yyyy") & " s/d " & Format(Tgl2.Value, "dd-MMM-yyyy")
                    .CrystalReportViewer1.ReportSource = Report
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            Else
                ' Nothing is shown when the existence check returns zero rows.
                MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using

        ' Runs on both the printed and the empty path.
        CloseConn()
    End Sub

 
    ''' <summary>
    ''' Works like the detail report, but queries vw_Opname, prints Opname_Rekap and filters on the
    ''' view's own columns in both SQL and the formula.
    ''' </summary>
    Private Sub BtnCRekap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCRekap.Click
        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Tanggal 1 tidak boleh lebih dari tanggal 2 . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
            Tgl1.Focus()
            Exit Sub
        End If

        OpenConn()

        SQL = "select kode_perusahaan from vw_Opname where kode_perusahaan = '" & KodePerusahaan & "' and " & _
              "tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd") & "'"
        If CmbSO.SelectedIndex > 0 Then
            SQL = SQL + "and kode_stock_owner = '" & Replace(CmbSO.Text, "'", "''") & "'"
        End If
        If CmbJenis.SelectedIndex > 0 Then
            SQL = SQL + "and kode_jenis = '" & Replace(CmbJenis.Text, "'", "''") & "'"
        End If

        Dim Tanda As Boolean = True
        Dim Label As String = "["
        Dim NLabel As String = "("
        Dim Tand As String = ""
        If LvMerk.Items.Count Then
            For i = 0 To LvMerk.Items.Count - 1
                If LvMerk.Items.Item(i).Checked Then
                    Tand = Tand + "1"

                    If Tanda = True Then
                        Label = Label + "'" & LvMerk.Items.Item(i).Text & "'"
                        NLabel = NLabel + "'" & Replace(LvMerk.Items.Item(i).Text, "'", "''") & "'"
                        Tanda = False
                    Else
                        Label = Label + ",'" & LvMerk.Items.Item(i).Text & "'"
                        NLabel = NLabel + ",'" & Replace(LvMerk.Items.Item(i).Text, "'", "''") & "'"
                    End If
                Else
                    Tand = Tand + "0"
                End If
            Next
            Label = Label + "]"
            NLabel = NLabel + ")"
            If InStr(Tand, "1") Then
                SQL = SQL + "and kode_merk in " + NLabel
            End If
        End If

        Using DS As DataSet = Binding(SQL, False)
            If DS.Tables("MyTable").Rows.Count Then
                Dim Report As New Opname_Rekap

                With Print_Form
                    Report.SetDataSource(DS)
                    Report.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                    ' Field names here must use the VW_Opname table as the report knows it, not
                    ' the Opname or Opname_Details tables used by the detail report.
                    CRSF = "{VW_Opname.Kode_Perusahaan} = '" & KodePerusahaan & "' and "
                    CRSF = CRSF & "{VW_Opname.tanggal} >= #" & Format(Tgl1.Value, "yyyy-MM-dd") & "# and {VW_Opname.tanggal} <= #" & Format(Tgl2.Value, "yyyy-MM-dd") & "#"
                    If CmbSO.SelectedIndex > 0 Then
                        CRSF = CRSF + "and {VW_Opname.Kode_Stock_Owner} = '" & CmbSO.Text & "'"
                    End If
                    If CmbJenis.SelectedIndex > 0 Then
                        CRSF = CRSF + "and {VW_Opname.Kode_Jenis} = '" & CmbJenis.Text & "'"
                    End If

                    If LvMerk.Items.Count Then
                        If InStr(Tand, "1") Then
                            CRSF = CRSF + "And {VW_Opname.Kode_Merk} in " + Label
                        End If
                    End If

                    Report.RecordSelectionFormula = CRSF

                    Report.SummaryInfo.ReportTitle = "Periode : " & Format(Tgl1.Value, "dd-MMM-yyyy") & " s/d " & Format(Tgl2.Value, "dd-MMM-yyyy")
                    .Text = "Rekap Opname Periode : " & Format(Tgl1.Value, "dd-MMM-yyyy") & " s/d " & Format(Tgl2.Value, "dd-MMM-yyyy")
                    .CrystalReportViewer1.ReportSource = Report
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            Else
                MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using

        CloseConn()
    End Sub

 
    ''' <summary>
    ''' Runs only on Enter. It needs a non-blank TxtKdOp and no lookup already in progress.
    ''' </summary>
    Private Sub TxtKdBrg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdBrg.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtKdOp.Text.Trim.Length = 0 Then Exit Sub
            If Memuat Then Exit Sub

            OpenConn()
            ' Clears the running count, total and list so results from an earlier search do not
            ' add up.
            Jumlah = 0 : Total = 0
            L1.Items.Clear()

            SQL = "Select * "
            SQL = SQL + "from opname_details where kode_perusahaan = '" + KodePerusahaan + "' and " & _
                        "kode_opname = '" + Replace(TxtKdOp.Text, "'", "''") + "' and "
            ' A LIKE pattern with wildcards on both sides matches any kode_barang containing the
            ' typed text. Empty text matches every item of that opname.
            SQL = SQL + "kode_barang like '%" + Replace(TxtKdBrg.Text, "'", "''") + "%'"
            ' Rows are listed in urutan_scan order.
            SQL = SQL + "order by urutan_scan "

            ' Set before Try so that the Finally block clears it even if reading a row throws.
            Memuat = True
            Try
            Using DR As SqlDataReader = Open(SQL, False)
                Do While DR.Read
                    ' Keeps the window responsive during long reads. This is also why the Memuat
                    ' guard is needed.
                    Application.DoEvents()
                    Jumlah = Jumlah + 1
                    ' Adds harga_beli once per row, whatever the value of jumlah. For example,
                    ' rows of 10000 and 15000 give a Total of 25000, shown with N0 group
                    ' separators.
                    Total += DR("harga_beli")
                    Lv = L1.Items.Add(DR("kode_stock_owner"))
                    Lv.SubItems.Add(DR("kode_jenis"))
                    Lv.SubItems.Add(DR("kode_merk"))
                    Lv.SubItems.Add(DR("kode_kategori"))
                    Lv.SubItems.Add(DR("kode_barang"))
                    Lv.SubItems.Add(DR("kode_modal"))
                    Lv.SubItems.Add(DR("kode_supplier"))
                    Lv.SubItems.Add(DR("no_urut"))
                    Lv.SubItems.Add(DR("jumlah"))
                    Lv.SubItems.Add(Format(DR("harga_beli"), "N0"))
                    Lv.SubItems.Add(Format(DR("harga_jual"), "N0"))
                    Lv.SubItems.Add(Format(DR("harga_beli"), "N0"))
                    Lv.SubItems.Add(Format(DR("tgl_jam_scan"), "yyyy-MM-dd HH:mm:ss"))
                    Lv.SubItems.Add(DR("userid"))
                Loop
            End Using
            Finally
                Memuat = False
            End Try

            ' Focus moves to TxtScan after the list is filled.
            TxtScan.Focus()

            ' Jumlah counts the rows read, not the sum of the jumlah column.
            TxtJlh.Text = CStr(Jumlah)
            TxtTotal.Text = Format(Total, "N0")

            CloseConn()
        End If
    End Sub

 End Class
