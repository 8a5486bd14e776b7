' Sets up a form where each of eight account groups has a list view of the accounts already
' assigned to it and a combo box of accounts that can be picked. Kosong does the loading and runs
' on form load and on Refresh. It fills the project combo, the shared NewArrayList and the eight
' list views, each list view from its own N_ table joined to accounts. IsiCombo fills the eight
' combo boxes from vw_sisa_account. Everything is filtered by the shared KodePerusahaan value and
' read through the shared OpenConn, Open and CloseConn helpers.
Imports System.Data.SqlClient

Partial Public Class Neraca
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column headers for the list views. Kosong sets widths by index through Columns(0) and
    ''' Columns(1), not through these fields.
    ''' </summary>
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader

    ''' <summary>
    ''' Puts focus back on the project combo each time the form becomes active again, not only on
    ''' first load.
    ''' </summary>
    Private Sub Neraca_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        CmbProyek.Focus()
    End Sub

    ''' <summary>
    ''' Loads all data first, then shows the first tab, so the first page the user sees is already
    ''' filled.
    ''' </summary>
    Private Sub Neraca_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Kosong()
        TabControl1.SelectedIndex = 0
        CmbProyek.Focus()
    End Sub

    ''' <summary>
    ''' Resets the form: the date range, both kinds of combo box, NewArrayList and all eight list
    ''' views are cleared and reloaded from the database.
    ''' </summary>
    Private Sub Kosong()
        ' The year is concatenated into a "yyyy/01/01" string, which is converted to a Date on
        ' assignment. For a current year Y it gives January 1 of Y, so the default range runs from
        ' the start of the year to today.
        Tgl1.Value = Year(Now.Date) & "/01/01"
        Tgl2.Value = Now.Date

        ' IsiCombo opens and closes the connection itself, so it is called before the OpenConn
        ' below rather than inside that block.
        Call IsiCombo()
        ' Code column 120 wide, description column 300. The third column (Posisi) keeps its
        ' designer width.
        LvAL.Columns(0).Width = 120 : LvAL.Columns(1).Width = 300
        LvAT.Columns(0).Width = 120 : LvAT.Columns(1).Width = 300
        LvBDD.Columns(0).Width = 120 : LvBDD.Columns(1).Width = 300
        LvALL.Columns(0).Width = 120 : LvALL.Columns(1).Width = 300
        LvHL.Columns(0).Width = 120 : LvHL.Columns(1).Width = 300
        LvHJP.Columns(0).Width = 120 : LvHJP.Columns(1).Width = 300
        LvPDD.Columns(0).Width = 120 : LvPDD.Columns(1).Width = 300
        LvModal.Columns(0).Width = 120 : LvModal.Columns(1).Width = 300

        OpenConn()
        ' "Gabungan Proyek" always sits at index 0 ahead of the project codes, so selecting index
        ' 0 below is valid even when the company has no projects.
        CmbProyek.Items.Clear() : CmbProyek.Items.Add("Gabungan Proyek")
        ' Rows are filtered to one company, so ordering by kode_perusahaan first leaves them
        ' ordered by project code.
        Using xReader As SqlDataReader = Open("select kode_proyek from proyek where kode_perusahaan = '" & KodePerusahaan & "' order by kode_perusahaan,kode_proyek", False)
            Do While xReader.Read
                CmbProyek.Items.Add(xReader("kode_Proyek"))
            Loop
        End Using
        CmbProyek.SelectedIndex = 0

        ' NewArrayList is shared state. It is emptied and rebuilt with every account of the
        ' company as "code | description", the same text format the combo boxes use.
        NewArrayList.Clear()
        Using xReader As SqlDataReader = Open("Select Kode_Account,Keterangan from accounts where kode_perusahaan = '" & KodePerusahaan & "'", False)
            Do While xReader.Read
                NewArrayList.Add(xReader("kode_account") & " | " & xReader("keterangan"))
            Loop
        End Using

        ' Clearing before reloading keeps a Refresh from appending duplicate rows.
        LvAL.Items.Clear() : LvAT.Items.Clear() : LvHL.Items.Clear() : LvHJP.Items.Clear() : LvModal.Items.Clear() : LvALL.Items.Clear()
        LvBDD.Items.Clear() : LvPDD.Items.Clear()

        ' Each of the eight blocks follows the same pattern: the inner join drops any N_ row with
        ' no matching accounts row. Each item shows the account code, with description and posisi
        ' as subitems, ordered by code.
        Using Xaktif As SqlDataReader = Open("Select a.kode_account,b.keterangan,b.posisi from N_Aktiva_Lancar as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & "' order by a.kode_account", False)
            Dim X As ListViewItem
            Do While Xaktif.Read
                X = LvAL.Items.Add(Xaktif("kode_account"))
                X.SubItems.Add(Xaktif("keterangan"))
                X.SubItems.Add(Xaktif("Posisi"))
            Loop
        End Using

        ' Same pattern, from N_Aktiva_Tetap into LvAT.
        Using Xaktif As SqlDataReader = Open("Select a.kode_account,b.keterangan,b.posisi from N_Aktiva_Tetap as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & "' order by a.kode_account", False)
            Dim X As ListViewItem
            Do While Xaktif.Read
                X = LvAT.Items.Add(Xaktif("kode_account"))
                X.SubItems.Add(Xaktif("keterangan"))
                X.SubItems.Add(Xaktif("Posisi"))
            Loop
        End Using


        ' Same pattern, from N_Biaya_Dibayar_Dimuka into LvBDD.
        Using Xaktif As SqlDataReader = Open("Select a.kode_account,b.keterangan,b.posisi from N_Biaya_Dibayar_Dimuka as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & "' order by a.kode_account", False)
            Dim X As ListViewItem
            Do While Xaktif.Read
                X = LvBDD.Items.Add(Xaktif("kode_account"))
                X.SubItems.Add(Xaktif("keterangan"))
                X.SubItems.Add(Xaktif("Posisi"))
            Loop
        End Using

        Using Xaktif As SqlDataReader = Open("Select a.kode_account,b.keterangan,b.posisi from N_Aktiva_Lain as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & "' order by a.kode_account", False)
            Dim X As ListViewItem
            Do While Xaktif.Read
                X = LvALL.Items.Add(Xaktif("kode_account"))
                X.SubItems.Add(Xaktif("keterangan"))
                X.SubItems.Add(Xaktif("Posisi"))
            Loop
        End Using


        ' Same pattern, from N_Hutang_Lancar into LvHL.
        Using Xaktif As SqlDataReader = Open("Select a.kode_account,b.keterangan,b.posisi from N_Hutang_Lancar as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & "' order by a.kode_account", False)
            Dim X As ListViewItem
            Do While Xaktif.Read
                X = LvHL.Items.Add(Xaktif("kode_account"))
                X.SubItems.Add(Xaktif("keterangan"))
                X.SubItems.Add(Xaktif("Posisi"))
            Loop
        End Using

        Using Xaktif As SqlDataReader = Open("Select a.kode_account,b.keterangan,b.posisi from N_Hutang_Jangka_Panjang as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & "' order by a.kode_account", False)
            Dim X As ListViewItem
            Do While Xaktif.Read
                X = LvHJP.Items.Add(Xaktif("kode_account"))
                X.SubItems.Add(Xaktif("keterangan"))
                X.SubItems.Add(Xaktif("Posisi"))
            Loop
        End Using

        ' Same pattern, from N_Pendapatan_Diterima_Dimuka into LvPDD.
        Using Xaktif As SqlDataReader = Open("Select a.kode_account,b.keterangan,b.posisi from N_Pendapatan_Diterima_Dimuka as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & "' order by a.kode_account", False)
            Dim X As ListViewItem
            Do While Xaktif.Read
                X = LvPDD.Items.Add(Xaktif("kode_account"))
                X.SubItems.Add(Xaktif("keterangan"))
                X.SubItems.Add(Xaktif("Posisi"))
            Loop
        End Using

        ' Same pattern, from N_Modal into LvModal.
        Using Xaktif As SqlDataReader = Open("Select a.kode_account,b.keterangan,b.posisi from N_Modal as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & "' order by a.kode_account", False)
            Dim X As ListViewItem
            Do While Xaktif.Read
                X = LvModal.Items.Add(Xaktif("kode_account"))
                X.SubItems.Add(Xaktif("keterangan"))
                X.SubItems.Add(Xaktif("Posisi"))
            Loop
        End Using

        ' Runs only after every reader above has been disposed by its Using block.
        CloseConn()
    End Sub

    ''' <summary>
    ''' Gives all eight combo boxes the same choices. Each row of vw_sisa_account is added to every
    ''' combo as "code | description", so a row count of n leaves each combo with n items.
    ''' </summary>
    Sub IsiCombo()
        CmbAL.Items.Clear()
        CmbAT.Items.Clear()
        CmbHL.Items.Clear()
        CmbHJP.Items.Clear()
        CmbModal.Items.Clear()
        CmbAll.Items.Clear()
        CmbBDD.Items.Clear()
        CmbPDD.Items.Clear()

        OpenConn()
        ' Overwrites the shared SQL field, so anything relying on its earlier value sees this
        ' query afterwards.
        SQL = "select * from vw_sisa_account where kode_perusahaan = '" & KodePerusahaan & "'"
        Using xReader As SqlDataReader = Open(SQL, False)
            Do While xReader.Read
                CmbAL.Items.Add(xReader("kode_account") & " | " & xReader("keterangan"))
                CmbAT.Items.Add(xReader("kode_account") & " | " & xReader("keterangan"))
                CmbBDD.Items.Add(xReader("kode_account") & " | " & xReader("keterangan"))
                CmbAll.Items.Add(xReader("kode_account") & " | " & xReader("keterangan"))
                CmbHL.Items.Add(xReader("kode_account") & " | " & xReader("keterangan"))
                CmbHJP.Items.Add(xReader("kode_account") & " | " & xReader("keterangan"))
                CmbPDD.Items.Add(xReader("kode_account") & " | " & xReader("keterangan"))
                CmbModal.Items.Add(xReader("kode_account") & " | " & xReader("keterangan"))
            Loop
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Closing the form is the only action here; nothing is saved.
    ''' </summary>
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A full reload: the date pickers go back to the start of the year and today, and the project
    ''' combo returns to "Gabungan Proyek". Focus goes to CmbAL, unlike Load, which focuses
    ''' CmbProyek.
    ''' </summary>
    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Kosong()
        TabControl1.SelectedIndex = 0
        CmbAL.Focus()
    End Sub

End Class
