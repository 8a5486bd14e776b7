Imports System.Data.SqlClient

Partial Public Class Service_Jam_Klaim_Garansi
    Inherits System.Windows.Forms.Form

    Private Sub Service_Jam_Klaim_Garansi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Kosong(True)
        ChkTgl.Focus()
    End Sub

    ''' <summary>
    ''' Clears the claim being entered: the order, watch and part fields, the lists filled from the
    ''' chosen order, the claim number (next one for the claim date), technician and payment
    ''' choices. With Semua the search criteria and the order list are reset too; the search itself
    ''' passes False so its criteria stay.
    ''' </summary>
    Private Sub Kosong(ByVal Semua As Boolean)
        OpenConn()
        If Semua Then
            ChkTgl.Checked = False
            ChkLain.Checked = False
            Tgl1.Value = GetServerDate()
            Tgl2.Value = Tgl1.Value
            ' BtnCari puts ArrParam(CmbParam.SelectedIndex) into the query, so the two stay parallel.
            ArrParam = New ArrayList
            CmbParam.Items.Clear()
            CmbParam.Items.Add("No Faktur") : ArrParam.Add("a.no_faktur")
            CmbParam.Items.Add("Kode Customer") : ArrParam.Add("a.kode_customer")
            CmbParam.Items.Add("Nama Customer") : ArrParam.Add("b.nama")
            CmbParam.Items.Add("No HP") : ArrParam.Add("b.hp")
            CmbParam.SelectedIndex = -1
            TxtValue.Text = ""
            LvService.Items.Clear()
        End If

        TabControl1.SelectedTab = TabPage1
        TxtNoFaktur.Text = "" : TxtTgl.Text = "" : TxtCustomer.Text = "" : TxtTeknisi.Text = ""
        TxtJnsService.Text = "" : TxtGT.Text = "0" : TxtDP.Text = "0" : TxtKet.Text = ""
        TxtCabang.Text = "" : TxtJenis.Text = "" : TxtMerk.Text = "" : TxtKdBarang.Text = ""
        TxtWarnaDial.Text = "" : TxtJnsTali.Text = "" : TxtWarnaTali.Text = ""
        TxtKondisi.Text = "" : TxtPermintaan.Text = "" : TxtNoUrut.Text = "" : TxtSeri.Text = ""
        LvDetails.Items.Clear() : LvDetailsBarang.Items.Clear() : LvKet.Items.Clear()
        LvBrg.Items.Clear() : LvKlaim.Items.Clear() : LvKlaimDetails.Items.Clear()

        LvBarang.Items.Clear()
        LBarang.Visible = False
        TxtKodeBarang.Text = "" : TxtNamaBarang.Text = "" : TxtScanBarang.Text = ""
        TxtStockBarang.Text = "0" : TxtJlhBarang.Text = "0" : TxtUrut.Text = "" : TxtHJual.Text = "0"

        CmbTeknisi.Items.Clear()
        Using DR As SqlDataReader = Open("select kode_teknisi from teknisi where kode_perusahaan = '" & KodePerusahaan & "' order by kode_teknisi", False)
            Do While DR.Read
                CmbTeknisi.Items.Add(DR("kode_teknisi"))
            Loop
        End Using
        CmbTeknisi.SelectedIndex = -1
        TxtKondisiKlaim.Text = ""
        TxtPermintaanKlaim.Text = ""

        CmbGCB.Items.Clear()
        Using DR As SqlDataReader = Open("Select kode_group from cara_bayar_group where kode_perusahaan = '" & KodePerusahaan & "' order by kode_group", False)
            Do While DR.Read
                CmbGCB.Items.Add(DR("kode_group"))
            Loop
        End Using
        CmbCB.Items.Clear()

        TglGaransi.Value = GetServerDate()
        TglKlaim.Value = TglGaransi.Value.Date
        TglKlaim_ValueChanged(TglKlaim, EventArgs.Empty)
        CloseConn()

        ' A claim is saved after a part still under warranty is picked, and cancelled after an
        ' existing claim number is loaded.
        BtnSimpan.Enabled = False
        BtnHapus.Enabled = False
    End Sub
End Class
