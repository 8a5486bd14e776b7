-- Tables of the IxsaDex database (SQL Server).
-- Every table and column the program's SQL uses; identity columns are those the program never inserts and reads back.

CREATE TABLE accounts (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    keterangan varchar(500) NULL,
    posisi varchar(255) NULL,
    saldo money NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE accounts_budget (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    bulan varchar(2) NOT NULL,
    tahun varchar(4) NOT NULL,
    budget money NULL,
    PRIMARY KEY (kode_perusahaan, kode_account, bulan, tahun)
)
GO

CREATE TABLE adjustment (
    kode_perusahaan varchar(50) NOT NULL,
    kode_adjustment varchar(50) NOT NULL,
    tanggal datetime NULL,
    keterangan varchar(500) NULL,
    userid varchar(50) NULL,
    PRIMARY KEY (kode_perusahaan, kode_adjustment)
)
GO

CREATE TABLE adjustment_details (
    Urut int IDENTITY(1,1) NOT NULL,
    kode_perusahaan varchar(50) NULL,
    kode_adjustment varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_barang varchar(50) NULL,
    kode_modal varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    jumlah int NULL,
    harga_beli money NULL,
    harga_jual money NULL,
    total money NULL,
    pembeda varchar(255) NULL,
    nf_pembelian varchar(50) NULL,
    tgl_beli datetime NULL,
    PRIMARY KEY (Urut)
)
GO

CREATE TABLE announcements (
    kode_perusahaan varchar(50) NOT NULL,
    id_announcement int NOT NULL,
    tanggal_expired datetime NULL,
    judul varchar(255) NULL,
    isi varchar(max) NULL,
    urutan int NULL,
    aktif varchar(255) NULL,
    PRIMARY KEY (kode_perusahaan, id_announcement)
)
GO

CREATE TABLE app_version (
    version varchar(50) NULL
)
GO

CREATE TABLE Auth_Center (
    kode_perusahaan varchar(50) NULL,
    userid varchar(50) NULL,
    group_name varchar(255) NULL,
    auth_name varchar(255) NULL
)
GO

CREATE TABLE auth_center_features (
    kode_perusahaan varchar(50) NULL,
    auth_name varchar(255) NULL,
    group_name varchar(255) NULL
)
GO

CREATE TABLE Bank_Keluar (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    inisial varchar(50) NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE Bank_Masuk (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    inisial varchar(50) NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE barang (
    urut int IDENTITY(1,1) NOT NULL,
    kode_perusahaan varchar(50) NOT NULL,
    kode_stock_owner varchar(50) NOT NULL,
    kode_jenis varchar(50) NOT NULL,
    kode_merk varchar(50) NOT NULL,
    kode_kategori varchar(50) NOT NULL,
    kode_barang varchar(50) NOT NULL,
    kode_modal varchar(50) NOT NULL,
    kode_supplier varchar(50) NOT NULL,
    harga_beli_awal money NULL,
    ppn money NULL,
    disc1 decimal(9,2) NULL,
    rp_disc1 money NULL,
    disc2 decimal(9,2) NULL,
    rp_disc2 money NULL,
    disc3 decimal(9,2) NULL,
    rp_disc3 money NULL,
    disc4 decimal(9,2) NULL,
    rp_disc4 money NULL,
    harga_beli_bersih money NULL,
    harga_beli_ppn money NULL,
    harga_beli money NULL,
    nama varchar(255) NULL,
    satuan varchar(255) NULL,
    harga_jual money NULL,
    stock int NULL,
    aktif char(1) NULL,
    tgl_input datetime NULL,
    tgl_update datetime NULL,
    garansi varchar(50) NULL,
    garansi_baterai varchar(50) NULL,
    otorisasi char(1) NULL,
    bonus varchar(255) NULL,
    modal_non_value money NULL,
    Konsinyasi char(1) NULL,
    qty_jual int NULL,
    PRIMARY KEY (kode_perusahaan, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier)
)
GO

CREATE TABLE barang_logs (
    Kode_Perusahaan varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_barang varchar(50) NULL,
    kode_modal varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    tanggal datetime NULL,
    harga_jual_lama money NULL,
    harga_jual_baru money NULL,
    userid varchar(50) NULL,
    keterangan varchar(500) NULL
)
GO

CREATE TABLE cara_bayar (
    kode_perusahaan varchar(50) NOT NULL,
    cara_bayar varchar(50) NOT NULL,
    kode_account varchar(50) NULL,
    charge money NULL,
    kode_group varchar(50) NULL,
    flag_klaim char(1) NULL,
    PRIMARY KEY (kode_perusahaan, cara_bayar)
)
GO

CREATE TABLE cara_bayar_group (
    kode_perusahaan varchar(50) NOT NULL,
    kode_group varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_group)
)
GO

CREATE TABLE Cetak_QR_Baterai (
    kode_perusahaan varchar(50) NULL,
    no_faktur varchar(50) NULL,
    tanggal datetime NULL,
    kode_stock_owner varchar(50) NULL,
    kode_teknisi varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_barang varchar(50) NULL,
    userid varchar(50) NULL,
    tgl_expired datetime NULL,
    merk_jam varchar(255) NULL,
    seri_jam varchar(255) NULL,
    cetak_ulang int NULL,
    userid_cu varchar(50) NULL,
    tgl_cu datetime NULL,
    Img_QR varbinary(max) NULL
)
GO

CREATE TABLE customers (
    kode_perusahaan varchar(50) NOT NULL,
    kode_kategori varchar(50) NOT NULL,
    kode_customer varchar(50) NOT NULL,
    nama varchar(255) NULL,
    alamat varchar(500) NULL,
    kota varchar(255) NULL,
    tgl_lahir datetime NULL,
    hp varchar(255) NULL,
    email varchar(255) NULL,
    limit_kredit money NULL,
    lama_jt int NULL,
    kode_account_piutang varchar(50) NULL,
    blacklist char(1) NULL,
    tgl_input datetime NULL,
    saldo money NULL,
    PRIMARY KEY (kode_perusahaan, kode_kategori, kode_customer)
)
GO

CREATE TABLE Daftar_Hutang (
    kode_perusahaan varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    nama varchar(255) NULL,
    no_faktur varchar(50) NULL,
    tanggal datetime NULL,
    Nilai_Real money NULL,
    sisa money NULL,
    Tgl_JT datetime NULL,
    umur int NULL,
    Userid varchar(50) NULL,
    keterangan varchar(500) NULL,
    bayar money NULL,
    no_pelunasan varchar(50) NULL,
    tgl_bayar datetime NULL,
    no_retur_beli varchar(50) NULL,
    nilai_retur money NULL
)
GO

CREATE TABLE Daftar_Piutang (
    kode_perusahaan varchar(50) NULL,
    kode_customer varchar(50) NULL,
    nama varchar(255) NULL,
    no_faktur varchar(50) NULL,
    tanggal datetime NULL,
    Nilai_Real money NULL,
    sisa money NULL,
    Tgl_JT datetime NULL,
    umur int NULL,
    Userid varchar(50) NULL,
    keterangan varchar(500) NULL,
    bayar money NULL,
    no_pelunasan varchar(50) NULL,
    tgl_bayar datetime NULL
)
GO

CREATE TABLE Detail_Jurnal (
    nomor int IDENTITY(1,1) NOT NULL,
    Kode_Perusahaan varchar(50) NULL,
    kode_voucher varchar(50) NULL,
    kode_account varchar(50) NULL,
    keterangan varchar(500) NULL,
    debit money NULL,
    kredit money NULL,
    pagenumber int NULL,
    flag_bayar char(1) NULL,
    PRIMARY KEY (nomor)
)
GO

CREATE TABLE interfacing (
    kode_perusahaan varchar(50) NOT NULL,
    persediaan varchar(50) NULL,
    ppn_masukan varchar(50) NULL,
    retur_pembelian varchar(50) NULL,
    diskon_pembelian varchar(50) NULL,
    charge_edc varchar(50) NULL,
    pendapatan_lain varchar(50) NULL,
    penjualan varchar(50) NULL,
    penjualan_do varchar(50) NULL,
    retur_penjualan varchar(50) NULL,
    diskon_penjualan varchar(50) NULL,
    customer_umum varchar(50) NULL,
    hpp varchar(50) NULL,
    Pendapatan_Jasa_Service varchar(50) NULL,
    Pendapatan_Barang_Service varchar(50) NULL,
    PRIMARY KEY (kode_perusahaan)
)
GO

CREATE TABLE jasa_service (
    kode_perusahaan varchar(50) NOT NULL,
    kode_jasa varchar(50) NOT NULL,
    keterangan varchar(500) NULL,
    harga money NULL,
    PRIMARY KEY (kode_perusahaan, kode_jasa)
)
GO

CREATE TABLE Jasa_Service_Jenis_Barang (
    kode_perusahaan varchar(50) NOT NULL,
    Kode_Jasa varchar(50) NOT NULL,
    Kode_Jenis varchar(50) NOT NULL,
    Harga money NULL,
    PRIMARY KEY (kode_perusahaan, Kode_Jasa, Kode_Jenis)
)
GO

CREATE TABLE jenis_barang (
    kode_perusahaan varchar(50) NOT NULL,
    kode_jenis varchar(50) NOT NULL,
    keterangan varchar(500) NULL,
    flag_value char(1) NULL,
    qty_jual int NULL,
    jenis_lain varchar(255) NULL,
    set_checkbox char(1) NULL,
    aktif char(1) NULL,
    tampil_mobile char(1) NULL,
    PRIMARY KEY (kode_perusahaan, kode_jenis)
)
GO

CREATE TABLE Jenis_Penjualan (
    kode_perusahaan varchar(50) NOT NULL,
    Jenis_Penjualan varchar(255) NOT NULL,
    PRIMARY KEY (kode_perusahaan, Jenis_Penjualan)
)
GO

CREATE TABLE Jurnal (
    kode_perusahaan varchar(50) NOT NULL,
    kode_voucher varchar(50) NOT NULL,
    Tanggal datetime NULL,
    keterangan varchar(500) NULL,
    userid varchar(50) NULL,
    Ref_No varchar(50) NULL,
    kode_proyek varchar(50) NULL,
    PRIMARY KEY (kode_perusahaan, kode_voucher)
)
GO

CREATE TABLE KA_Piutang (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE Kas_Keluar (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    inisial varchar(50) NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE Kas_Masuk (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    inisial varchar(50) NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE kategori_barang (
    kode_perusahaan varchar(50) NOT NULL,
    kode_jenis varchar(50) NOT NULL,
    kode_merk varchar(50) NOT NULL,
    kode_kategori varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_jenis, kode_merk, kode_kategori)
)
GO

CREATE TABLE kategori_customer (
    kode_perusahaan varchar(50) NOT NULL,
    kode_kategori varchar(50) NOT NULL,
    keterangan varchar(500) NULL,
    inisial varchar(50) NULL,
    PRIMARY KEY (kode_perusahaan, kode_kategori)
)
GO

CREATE TABLE Kepala_Rekap (
    kode_perusahaan varchar(50) NULL,
    Keterangan varchar(500) NULL,
    saldostock int NULL,
    tambahstock int NULL,
    kurangstock int NULL,
    selisihstock int NULL,
    saldo money NULL,
    tambah money NULL,
    kurang money NULL,
    selisih money NULL,
    userid varchar(50) NULL
)
GO

CREATE TABLE Kepala_Rekap_Gabungan (
    kode_perusahaan varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    userid varchar(50) NULL,
    stock_awal int NULL,
    saldo_awal money NULL,
    jlh_pembelian int NULL,
    ttl_pembelian money NULL,
    jlh_r_pembelian int NULL,
    ttl_r_pembelian money NULL,
    jlh_r_pembelian_kembali int NULL,
    ttl_r_pembelian_kembali money NULL,
    jlh_penjualan int NULL,
    ttl_penjualan money NULL,
    jlh_r_penjualan int NULL,
    ttl_r_penjualan money NULL,
    jlh_adj_stock_masuk int NULL,
    ttl_adj_stock_masuk money NULL,
    jlh_adj_stock_keluar int NULL,
    ttl_adj_stock_keluar money NULL,
    jlh_stock_in int NULL,
    ttl_stock_in money NULL,
    jlh_ts_in int NULL,
    ttl_ts_in money NULL,
    jlh_ts_out int NULL,
    ttl_ts_out money NULL,
    stock_akhir int NULL,
    saldo_akhir money NULL
)
GO

CREATE TABLE Kepala_Rekap_SO (
    nomor int IDENTITY(1,1) NOT NULL,
    kode_perusahaan varchar(50) NULL,
    userid varchar(50) NULL,
    keterangan varchar(255) NULL,
    CBG_qty int NOT NULL DEFAULT 0,
    CBG_rp money NOT NULL DEFAULT 0,
    dummy_qty int NOT NULL DEFAULT 0,
    dummy_rp money NOT NULL DEFAULT 0,
    online_qty int NOT NULL DEFAULT 0,
    online_rp money NOT NULL DEFAULT 0,
    opi_qty int NOT NULL DEFAULT 0,
    opi_rp money NOT NULL DEFAULT 0,
    ps_qty int NOT NULL DEFAULT 0,
    ps_rp money NOT NULL DEFAULT 0,
    PST_qty int NOT NULL DEFAULT 0,
    PST_rp money NOT NULL DEFAULT 0,
    Qty_Kanan int NULL,
    Rp_kanan money NULL,
    stockist_qty int NOT NULL DEFAULT 0,
    stockist_rp money NOT NULL DEFAULT 0,
    transit_qty int NOT NULL DEFAULT 0,
    transit_rp money NOT NULL DEFAULT 0,
    PRIMARY KEY (nomor)
)
GO

CREATE TABLE keterangan_service (
    kode_perusahaan varchar(50) NOT NULL,
    keterangan varchar(500) NOT NULL,
    harga money NULL,
    harga_minimum money NULL,
    flag_bt_tj char(1) NULL,
    PRIMARY KEY (kode_perusahaan, keterangan)
)
GO

CREATE TABLE Laba_Rugi (
    nourut int IDENTITY(1,1) NOT NULL,
    Kode_Perusahaan varchar(50) NULL,
    kode_account varchar(50) NULL,
    keterangan varchar(500) NULL,
    jumlah money NULL,
    userid varchar(50) NULL,
    PRIMARY KEY (nourut)
)
GO

CREATE TABLE Laporan_Daftar_Piutang_EDC (
    kode_perusahaan varchar(50) NULL,
    no_pelunasan varchar(50) NULL,
    no_faktur varchar(50) NULL,
    tgl_faktur datetime NULL,
    tgl_bayar datetime NULL,
    nama varchar(255) NULL,
    cara_bayar varchar(50) NULL,
    persen_charge decimal(9,2) NULL,
    charge money NULL,
    total money NULL,
    total_bayar money NULL,
    userid varchar(50) NULL
)
GO

CREATE TABLE Laporan_Jurnal_Pemindahan_Dana (
    kode_perusahaan varchar(50) NULL,
    no_pelunasan varchar(50) NULL,
    no_faktur_jual varchar(50) NULL,
    tanggal datetime NULL,
    keterangan varchar(500) NULL,
    cara_bayar varchar(50) NULL,
    total money NULL,
    persen_charge decimal(9,2) NULL,
    charge money NULL,
    uservalidasi varchar(255) NULL,
    userid varchar(50) NULL,
    customer varchar(255) NULL,
    tgl_bayar datetime NULL,
    kode_pindah varchar(50) NULL,
    tgl_pindah datetime NULL,
    kode_voucher varchar(50) NULL,
    ka_tujuan varchar(255) NULL
)
GO

CREATE TABLE Laporan_Pelunasan_Pembelian_Rekap (
    kode_perusahaan varchar(50) NULL,
    no_pelunasan varchar(50) NULL,
    tanggal datetime NULL,
    keterangan varchar(500) NULL,
    cara_bayar varchar(50) NULL,
    total money NULL,
    uservalidasi varchar(255) NULL,
    UserID varchar(50) NULL
)
GO

CREATE TABLE Laporan_Pelunasan_Penjualan_Rekap (
    kode_perusahaan varchar(50) NULL,
    no_pelunasan varchar(50) NULL,
    no_faktur_jual varchar(50) NULL,
    tanggal datetime NULL,
    keterangan varchar(500) NULL,
    cara_bayar varchar(50) NULL,
    total money NULL,
    persen_charge decimal(9,2) NULL,
    charge money NULL,
    uservalidasi varchar(255) NULL,
    UserID varchar(50) NULL,
    customer varchar(255) NULL,
    tgl_bayar datetime NULL
)
GO

CREATE TABLE Laporan_Penjualan_Per_Customer (
    Kode_Perusahaan varchar(50) NULL,
    UserID varchar(50) NULL,
    Kode_Kategori varchar(50) NULL,
    Kode_Customer varchar(50) NULL,
    Jumlah int NULL,
    Total_Jual money NULL,
    Nominal_Diskon money NULL,
    Diskon_Nominal money NULL,
    Total_Modal money NULL
)
GO

CREATE TABLE Laporan_Penjualan_Per_Sales (
    Kode_Perusahaan varchar(50) NULL,
    UserID varchar(50) NULL,
    Kode_Sales varchar(50) NULL,
    Jumlah int NULL,
    Total_Jual money NULL,
    Nominal_Diskon money NULL,
    Diskon_Nominal money NULL,
    Total_Modal money NULL
)
GO

CREATE TABLE Laporan_Penjualan_Per_Sales1 (
    Kode_Perusahaan varchar(50) NULL,
    userid varchar(50) NULL,
    Kode_Sales varchar(50) NULL,
    Kode_Jenis varchar(50) NULL,
    Jumlah int NULL,
    Total_Jual money NULL,
    Total_Modal money NULL
)
GO

CREATE TABLE Laporan_Penjualan_Per_Supplier (
    Kode_Perusahaan varchar(50) NULL,
    UserID varchar(50) NULL,
    Kode_Supplier varchar(50) NULL,
    Jumlah int NULL,
    Total_Jual money NULL,
    Nominal_Diskon money NULL,
    Diskon_Nominal money NULL,
    Total_Modal money NULL
)
GO

CREATE TABLE Laporan_Penjualan_Per_Tanggal (
    Kode_Perusahaan varchar(50) NULL,
    UserID varchar(50) NULL,
    Tanggal datetime NULL,
    Jumlah int NULL,
    Total_Jual money NULL,
    Nominal_Diskon money NULL,
    Diskon_Nominal money NULL,
    Total_Modal money NULL
)
GO

CREATE TABLE lemari (
    kode_perusahaan varchar(50) NOT NULL,
    kode_stock_owner varchar(50) NOT NULL,
    kode_lemari varchar(50) NOT NULL,
    keterangan varchar(500) NULL,
    PRIMARY KEY (kode_perusahaan, kode_stock_owner, kode_lemari)
)
GO

CREATE TABLE LR_Biaya (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE LR_Biaya_Lain (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE LR_Bulan_Ini (
    kode_perusahaan varchar(50) NULL,
    Kode_Account varchar(50) NULL
)
GO

CREATE TABLE LR_Ditahan (
    kode_perusahaan varchar(50) NULL,
    Kode_Account varchar(50) NULL
)
GO

CREATE TABLE LR_HPP (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE LR_Pajak (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE LR_Pembelian (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE LR_Pendapatan (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE LR_Penjualan (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE LR_Tahun_Berjalan (
    kode_perusahaan varchar(50) NULL,
    Kode_Account varchar(50) NULL
)
GO

CREATE TABLE master_menu (
    child varchar(50) NOT NULL,
    parent varchar(50) NULL,
    kdlevel varchar(5) NULL,
    caption varchar(255) NULL,
    formname varchar(255) NULL,
    PRIMARY KEY (child)
)
GO

CREATE TABLE master_menu_laporan (
    kode_perusahaan varchar(50) NULL,
    keterangan varchar(500) NULL,
    laporan varchar(255) NULL
)
GO

CREATE TABLE merk_barang (
    kode_perusahaan varchar(50) NOT NULL,
    kode_jenis varchar(50) NOT NULL,
    kode_merk varchar(50) NOT NULL,
    keterangan varchar(500) NULL,
    PRIMARY KEY (kode_perusahaan, kode_jenis, kode_merk)
)
GO

CREATE TABLE N_Aktiva_Lain (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE N_Aktiva_Lancar (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE N_Aktiva_Tetap (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE N_Biaya_Dibayar_Dimuka (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE N_Hutang_Jangka_Panjang (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE N_Hutang_Lancar (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE N_Modal (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE N_Pendapatan_Diterima_Dimuka (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_account)
)
GO

CREATE TABLE Neraca (
    nourut int IDENTITY(1,1) NOT NULL,
    Kode_Perusahaan varchar(50) NULL,
    kode_account_kiri varchar(50) NULL,
    keterangan_kiri varchar(500) NULL,
    jumlah_kiri money NULL,
    kode_account_kanan varchar(50) NULL,
    keterangan_kanan varchar(500) NULL,
    jumlah_kanan money NULL,
    userid varchar(50) NULL,
    PRIMARY KEY (nourut)
)
GO

CREATE TABLE Opname (
    kode_perusahaan varchar(50) NOT NULL,
    kode_opname varchar(50) NOT NULL,
    tanggal datetime NULL,
    keterangan varchar(500) NULL,
    userid varchar(50) NULL,
    PRIMARY KEY (kode_perusahaan, kode_opname)
)
GO

CREATE TABLE opname_details (
    urutan_scan int IDENTITY(1,1) NOT NULL,
    kode_perusahaan varchar(50) NULL,
    kode_opname varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_barang varchar(50) NULL,
    kode_modal varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    no_urut int NULL,
    tgl_jam_scan datetime NULL,
    jumlah int NULL,
    harga_beli money NULL,
    harga_jual money NULL,
    userid varchar(50) NULL,
    PRIMARY KEY (urutan_scan)
)
GO

CREATE TABLE Opname_Pembanding (
    kode_perusahaan varchar(50) NULL,
    tanggal datetime NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_barang varchar(50) NULL,
    kode_modal varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    jumlah int NULL,
    stock int NULL,
    harga_beli money NULL,
    userid varchar(50) NULL
)
GO

CREATE TABLE Pelunasan_Pembelian (
    Kode_Perusahaan varchar(50) NOT NULL,
    no_pelunasan varchar(50) NOT NULL,
    tanggal datetime NULL,
    keterangan varchar(500) NULL,
    user_validasi varchar(255) NULL,
    tgl_input datetime NULL,
    kode_pp varchar(50) NULL,
    PRIMARY KEY (Kode_Perusahaan, no_pelunasan)
)
GO

CREATE TABLE pelunasan_pembelian_bayar (
    kode_perusahaan varchar(50) NULL,
    no_pelunasan varchar(50) NULL,
    no_bayar int NULL,
    tanggal datetime NULL,
    cara_bayar varchar(50) NULL,
    total money NULL,
    keterangan varchar(500) NULL,
    kode_account varchar(50) NULL
)
GO

CREATE TABLE Pelunasan_Pembelian_Details (
    kode_perusahaan varchar(50) NULL,
    no_pelunasan varchar(50) NULL,
    no_faktur_beli varchar(50) NULL,
    tgl_faktur_beli datetime NULL,
    kode_supplier varchar(50) NULL,
    nama varchar(255) NULL,
    total money NULL,
    pdiskon decimal(9,2) NULL,
    ndiskon money NULL,
    disc_nominal money NULL,
    sisa money NULL,
    bayar money NULL,
    urutan int NULL,
    flag_ppn char(1) NULL
)
GO

CREATE TABLE pelunasan_pembelian_rencana (
    kode_perusahaan varchar(50) NULL,
    kode_pp varchar(50) NULL,
    tanggal datetime NULL,
    no_faktur varchar(50) NULL,
    tgl_faktur datetime NULL,
    tgl_jt datetime NULL,
    nilai_faktur money NULL,
    ppn money NULL,
    kode_supplier varchar(50) NULL,
    persen_diskon decimal(9,2) NULL,
    nilai_persen_diskon decimal(9,2) NULL,
    nominal_diskon money NULL,
    kode_voucher varchar(50) NULL
)
GO

CREATE TABLE Pelunasan_Penjualan (
    kode_perusahaan varchar(50) NOT NULL,
    no_pelunasan varchar(50) NOT NULL,
    tanggal datetime NULL,
    keterangan varchar(500) NULL,
    user_validasi varchar(255) NULL,
    tgl_input datetime NULL,
    PRIMARY KEY (kode_perusahaan, no_pelunasan)
)
GO

CREATE TABLE pelunasan_penjualan_bayar (
    urut int IDENTITY(1,1) NOT NULL,
    kode_perusahaan varchar(50) NULL,
    no_pelunasan varchar(50) NULL,
    no_bayar int NULL,
    tanggal datetime NULL,
    cara_bayar varchar(50) NULL,
    total money NULL,
    persen_charge decimal(9,2) NULL,
    charge money NULL,
    keterangan varchar(500) NULL,
    kode_account varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    no_trace varchar(50) NULL,
    ka_tujuan varchar(255) NULL,
    kode_pindah varchar(50) NULL,
    kode_voucher varchar(50) NULL,
    tgl_pindah datetime NULL,
    PRIMARY KEY (urut)
)
GO

CREATE TABLE pelunasan_penjualan_details (
    kode_perusahaan varchar(50) NULL,
    no_pelunasan varchar(50) NULL,
    no_faktur_jual varchar(50) NULL,
    tgl_faktur_jual datetime NULL,
    kode_kategori varchar(50) NULL,
    kode_customer varchar(50) NULL,
    nama varchar(255) NULL,
    total money NULL,
    pdiskon decimal(9,2) NULL,
    ndiskon money NULL,
    disc_nominal money NULL,
    sisa money NULL,
    bayar money NULL,
    urutan int NULL,
    flag_ppn char(1) NULL
)
GO

CREATE TABLE Pelunasan_Penjualan_Inden (
    kode_perusahaan varchar(50) NULL,
    no_pelunasan varchar(50) NULL
)
GO

CREATE TABLE Pendapatan_Lain (
    Kode_perusahaan varchar(50) NULL,
    no_faktur varchar(50) NULL
)
GO

CREATE TABLE pengeluaran_dana (
    kode_perusahaan varchar(50) NOT NULL,
    kode_transaksi varchar(50) NOT NULL,
    tanggal datetime NULL,
    keterangan varchar(500) NULL,
    rekening_tujuan varchar(500) NULL,
    acc_debit varchar(255) NULL,
    acc_kas_bank varchar(255) NULL,
    jumlah money NULL,
    status varchar(255) NULL,
    terbilang varchar(500) NULL,
    jenis varchar(255) NULL,
    kode_pp varchar(50) NULL,
    kode_proyek varchar(50) NULL,
    no_faktur_service varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    approval char(1) NULL,
    ID_Otorisasi varchar(50) NULL,
    Kode_Otorisasi varchar(50) NULL,
    Kode_Voucher varchar(50) NULL,
    no_ref varchar(50) NULL,
    tgl_otorisasi datetime NULL,
    PRIMARY KEY (kode_perusahaan, kode_transaksi)
)
GO

CREATE TABLE Penjualan (
    Kode_Perusahaan varchar(50) NOT NULL,
    No_Faktur varchar(50) NOT NULL,
    Tanggal datetime NULL,
    Kode_Kategori varchar(50) NULL,
    Kode_Customer varchar(50) NULL,
    jenis_transaksi varchar(255) NULL,
    tgl_jatuh_tempo datetime NULL,
    flag_lunas char(1) NULL,
    keterangan varchar(500) NULL,
    userid varchar(50) NULL,
    persen_diskon decimal(9,2) NULL,
    Nominal_Diskon money NULL,
    Diskon_Nominal money NULL,
    flag_ppn char(1) NULL,
    terbilang varchar(500) NULL,
    ppn money NULL,
    gtotal money NULL,
    tgl_input datetime NULL,
    cetak_ulang int NULL,
    jenis_penjualan varchar(255) NULL,
    faktur_garansi varchar(255) NULL,
    batal char(1) NULL,
    foto varbinary(max) NULL,
    tgl_update datetime NULL,
    PRIMARY KEY (Kode_Perusahaan, No_Faktur)
)
GO

CREATE TABLE Penjualan_Details (
    urut int IDENTITY(1,1) NOT NULL,
    Kode_Perusahaan varchar(50) NULL,
    No_Faktur varchar(50) NULL,
    Kode_Stock_Owner varchar(50) NULL,
    Kode_Jenis varchar(50) NULL,
    Kode_Merk varchar(50) NULL,
    Kode_Kategori varchar(50) NULL,
    Kode_Barang varchar(50) NULL,
    kode_modal varchar(50) NULL,
    Kode_Supplier varchar(50) NULL,
    Jumlah int NULL,
    harga money NULL,
    Harga_Beli money NULL,
    persen_diskon1 decimal(9,2) NULL,
    persen_diskon2 decimal(9,2) NULL,
    persen_diskon3 decimal(9,2) NULL,
    persen_diskon4 decimal(9,2) NULL,
    Nilai_Diskon1 money NULL,
    Nilai_Diskon2 money NULL,
    Nilai_Diskon3 money NULL,
    Nilai_Diskon4 money NULL,
    Total money NULL,
    Kode_Sales varchar(50) NULL,
    kode_teknisi varchar(50) NULL,
    Halaman int NULL,
    nf_pembelian varchar(50) NULL,
    urut_pembelian varchar(255) NULL,
    disc_nominal money NULL,
    PRIMARY KEY (urut)
)
GO

CREATE TABLE Penjualan_Inden (
    Kode_Perusahaan varchar(50) NOT NULL,
    No_Faktur varchar(50) NOT NULL,
    Tanggal datetime NULL,
    Kode_Kategori varchar(50) NULL,
    Kode_Customer varchar(50) NULL,
    jenis_transaksi varchar(255) NULL,
    tgl_jatuh_tempo datetime NULL,
    flag_lunas char(1) NULL,
    keterangan varchar(500) NULL,
    userid varchar(50) NULL,
    persen_diskon decimal(9,2) NULL,
    nominal_diskon money NULL,
    diskon_nominal money NULL,
    flag_ppn varchar(255) NULL,
    terbilang varchar(500) NULL,
    ppn money NULL,
    gtotal money NULL,
    tgl_input datetime NULL,
    cetak_ulang int NULL,
    tgl_update datetime NULL,
    PRIMARY KEY (Kode_Perusahaan, No_Faktur)
)
GO

CREATE TABLE Penjualan_Inden_Details (
    urut int IDENTITY(1,1) NOT NULL,
    Kode_Perusahaan varchar(50) NULL,
    No_Faktur varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_barang varchar(50) NULL,
    kode_modal varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    jumlah int NULL,
    harga money NULL,
    harga_beli money NULL,
    persen_diskon1 decimal(9,2) NULL,
    persen_diskon2 decimal(9,2) NULL,
    persen_diskon3 decimal(9,2) NULL,
    persen_diskon4 decimal(9,2) NULL,
    Nilai_Diskon1 money NULL,
    Nilai_Diskon2 money NULL,
    Nilai_Diskon3 money NULL,
    Nilai_Diskon4 money NULL,
    total money NULL,
    kode_sales varchar(50) NULL,
    Halaman int NULL,
    nf_pembelian varchar(50) NULL,
    urut_pembelian varchar(255) NULL,
    disc_nominal money NULL,
    PRIMARY KEY (urut)
)
GO

CREATE TABLE Perusahaan (
    Kode_Perusahaan varchar(50) NOT NULL,
    Nama varchar(255) NULL,
    Alamat varchar(500) NULL,
    telepon varchar(255) NULL,
    hp varchar(255) NULL,
    Email varchar(255) NULL,
    direktur varchar(255) NULL,
    flag_lrpembelian char(1) NULL,
    flag_lrhpp char(1) NULL,
    Flag_LRPajak char(1) NULL,
    Flag_NBiayaDD char(1) NULL,
    Flag_NPendapatanDD char(1) NULL,
    diskon_tingkat_jual int NULL,
    diskon_tingkat_beli int NULL,
    Style_Buku_Besar varchar(255) NULL,
    Diskon money NULL,
    persen_diskon decimal(9,2) NULL,
    PRIMARY KEY (Kode_Perusahaan)
)
GO

CREATE TABLE Proyek (
    kode_perusahaan varchar(50) NOT NULL,
    kode_proyek varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, kode_proyek)
)
GO

CREATE TABLE Purchase (
    kode_perusahaan varchar(50) NULL,
    no_faktur varchar(50) NULL,
    tanggal datetime NULL,
    kode_supplier varchar(50) NULL,
    userid varchar(50) NULL,
    terbilang varchar(500) NULL,
    flag_ppn char(1) NULL,
    ppn money NULL,
    gtotal money NULL,
    no_faktur_po varchar(50) NULL,
    lunas char(1) NULL,
    tgl_jt datetime NULL,
    no_invoice_supplier varchar(50) NULL,
    tgl_invoice_supplier datetime NULL,
    tgl_terima_barang datetime NULL,
    ongkir money NULL,
    flag_ongkir char(1) NULL,
    biaya_promosi money NULL,
    biaya_operasional money NULL,
    biaya_bunga money NULL,
    userid_PO varchar(50) NULL,
    Checked char(1) NULL
)
GO

CREATE TABLE purchase_details (
    urut int IDENTITY(1,1) NOT NULL,
    kode_perusahaan varchar(50) NULL,
    no_faktur varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_barang varchar(50) NULL,
    kode_modal varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    jumlah int NULL,
    harga money NULL,
    persen_diskon1 decimal(9,2) NULL,
    nilai_diskon1 money NULL,
    persen_diskon2 decimal(9,2) NULL,
    nilai_diskon2 money NULL,
    persen_diskon3 decimal(9,2) NULL,
    nilai_diskon3 money NULL,
    persen_diskon4 decimal(9,2) NULL,
    nilai_diskon4 money NULL,
    diskon_nominal money NULL,
    Total money NULL,
    Harga_Jual money NULL,
    sisa int NULL,
    jlh_ts int NULL,
    tgl_beli datetime NULL,
    Counter int NULL,
    PRIMARY KEY (urut)
)
GO

CREATE TABLE Purchase_Order (
    kode_perusahaan varchar(50) NOT NULL,
    no_faktur varchar(50) NOT NULL,
    tanggal datetime NULL,
    kode_supplier varchar(50) NULL,
    userid varchar(50) NULL,
    terbilang varchar(500) NULL,
    ppn money NULL,
    gtotal money NULL,
    tgl_input datetime NULL,
    tgl_update datetime NULL,
    otorisasi1 char(1) NULL,
    ID_Otorisasi1 varchar(50) NULL,
    Tgl_Otorisasi1 datetime NULL,
    PRIMARY KEY (kode_perusahaan, no_faktur)
)
GO

CREATE TABLE Purchase_Order_Details (
    urut int IDENTITY(1,1) NOT NULL,
    kode_perusahaan varchar(50) NULL,
    no_faktur varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_modal varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    kode_barang varchar(50) NULL,
    jumlah int NULL,
    harga money NULL,
    persen_diskon1 decimal(9,2) NULL,
    persen_diskon2 decimal(9,2) NULL,
    persen_diskon3 decimal(9,2) NULL,
    persen_diskon4 decimal(9,2) NULL,
    Nilai_Diskon1 money NULL,
    Nilai_Diskon2 money NULL,
    Nilai_Diskon3 money NULL,
    Nilai_Diskon4 money NULL,
    diskon_nominal money NULL,
    total money NULL,
    sisa int NULL,
    harga_jual money NULL,
    PRIMARY KEY (urut)
)
GO

CREATE TABLE Purchase_PreOrder (
    kode_perusahaan varchar(50) NOT NULL,
    no_faktur varchar(50) NOT NULL,
    tanggal datetime NULL,
    kode_supplier varchar(50) NULL,
    userid varchar(50) NULL,
    terbilang varchar(500) NULL,
    PPN money NULL,
    Gtotal money NULL,
    tgl_input datetime NULL,
    tgl_update datetime NULL,
    PRIMARY KEY (kode_perusahaan, no_faktur)
)
GO

CREATE TABLE Purchase_PreOrder_Details (
    urut int IDENTITY(1,1) NOT NULL,
    kode_perusahaan varchar(50) NULL,
    no_faktur varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_modal varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    kode_barang varchar(50) NULL,
    jumlah int NULL,
    harga money NULL,
    harga_jual money NULL,
    total money NULL,
    stock int NULL,
    PRIMARY KEY (urut)
)
GO

CREATE TABLE QR_Request (
    nomor int IDENTITY(1,1) NOT NULL,
    kode_perusahaan varchar(50) NULL,
    tanggal datetime NULL,
    no_faktur varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_barang varchar(50) NULL,
    kode_modal varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    urut int NULL,
    stock int NULL,
    jumlah int NULL,
    jlh_cetak_qr int NULL,
    harga_jual money NULL,
    otorisasi char(1) NULL,
    diminta_oleh varchar(255) NULL,
    otorisasi_oleh varchar(255) NULL,
    Sudah_Cetak char(1) NULL,
    tgl_oto datetime NULL,
    PRIMARY KEY (nomor)
)
GO

CREATE TABLE rekening (
    kode_perusahaan varchar(50) NOT NULL,
    no_rekening varchar(50) NOT NULL,
    nama_rekening varchar(255) NULL,
    bank varchar(255) NULL,
    PRIMARY KEY (kode_perusahaan, no_rekening)
)
GO

CREATE TABLE retur_pembelian (
    kode_perusahaan varchar(50) NOT NULL,
    no_retur_beli varchar(50) NOT NULL,
    tanggal datetime NULL,
    kode_supplier varchar(50) NULL,
    keterangan varchar(500) NULL,
    userid varchar(50) NULL,
    terbilang varchar(500) NULL,
    flag_pakai char(1) NULL,
    flag_ppn char(1) NULL,
    ppn money NULL,
    gtotal money NULL,
    tgl_input datetime NULL,
    jenis_retur varchar(255) NULL,
    kembali char(1) NULL,
    no_faktur_beli varchar(50) NULL,
    tgl_update datetime NULL,
    PRIMARY KEY (kode_perusahaan, no_retur_beli)
)
GO

CREATE TABLE retur_pembelian_details (
    kode_perusahaan varchar(50) NULL,
    no_retur_beli varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_modal varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    kode_barang varchar(50) NULL,
    jumlah int NULL,
    harga money NULL,
    persen_diskon1 decimal(9,2) NULL,
    persen_diskon2 decimal(9,2) NULL,
    persen_diskon3 decimal(9,2) NULL,
    persen_diskon4 decimal(9,2) NULL,
    nilai_diskon1 money NULL,
    nilai_diskon2 money NULL,
    nilai_diskon3 money NULL,
    nilai_diskon4 money NULL,
    diskon_nominal money NULL,
    total money NULL,
    sisa int NULL,
    nf_pembelian varchar(50) NULL
)
GO

CREATE TABLE retur_pembelian_kembali (
    kode_perusahaan varchar(50) NULL,
    no_retur_beli varchar(50) NULL,
    tanggal datetime NULL,
    kode_supplier varchar(50) NULL,
    keterangan varchar(500) NULL,
    userid varchar(50) NULL,
    terbilang varchar(500) NULL,
    flag_pakai char(1) NULL,
    flag_ppn char(1) NULL,
    ppn money NULL,
    gtotal money NULL,
    tgl_input datetime NULL,
    tgl_update datetime NULL,
    jenis_retur varchar(255) NULL,
    kembali char(1) NULL,
    ref_no varchar(50) NULL
)
GO

CREATE TABLE retur_pembelian_kembali_details (
    kode_perusahaan varchar(50) NULL,
    no_retur_beli varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_modal varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    kode_barang varchar(50) NULL,
    jumlah int NULL,
    harga money NULL,
    persen_diskon1 decimal(9,2) NULL,
    nilai_diskon1 money NULL,
    persen_diskon2 decimal(9,2) NULL,
    nilai_diskon2 money NULL,
    persen_diskon3 decimal(9,2) NULL,
    nilai_diskon3 money NULL,
    persen_diskon4 decimal(9,2) NULL,
    nilai_diskon4 money NULL,
    diskon_nominal money NULL,
    total money NULL,
    sisa int NULL,
    nf_pembelian varchar(50) NULL,
    ref_no varchar(50) NULL
)
GO

CREATE TABLE Retur_Penjualan (
    kode_perusahaan varchar(50) NOT NULL,
    no_retur_jual varchar(50) NOT NULL,
    tanggal datetime NULL,
    kode_kategori varchar(50) NULL,
    kode_customer varchar(50) NULL,
    keterangan varchar(500) NULL,
    userid varchar(50) NULL,
    terbilang varchar(500) NULL,
    flag_pakai char(1) NULL,
    flag_ppn char(1) NULL,
    ppn money NULL,
    gtotal money NULL,
    tgl_input datetime NULL,
    no_faktur_jual varchar(50) NULL,
    tgl_update datetime NULL,
    PRIMARY KEY (kode_perusahaan, no_retur_jual)
)
GO

CREATE TABLE retur_penjualan_details (
    urut int IDENTITY(1,1) NOT NULL,
    kode_perusahaan varchar(50) NULL,
    no_retur_jual varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_modal varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    kode_barang varchar(50) NULL,
    jumlah int NULL,
    harga money NULL,
    persen_diskon1 decimal(9,2) NULL,
    persen_diskon2 decimal(9,2) NULL,
    persen_diskon3 decimal(9,2) NULL,
    persen_diskon4 decimal(9,2) NULL,
    Nilai_Diskon1 money NULL,
    Nilai_Diskon2 money NULL,
    Nilai_Diskon3 money NULL,
    Nilai_Diskon4 money NULL,
    Diskon_Nominal money NULL,
    total money NULL,
    harga_beli money NULL,
    nf_pembelian varchar(50) NULL,
    PRIMARY KEY (urut)
)
GO

CREATE TABLE RPT_Rekap_Jual_Per_Jenis (
    Kode_Perusahaan varchar(50) NULL,
    UserID varchar(50) NULL,
    Urut int NULL,
    Keterangan varchar(255) NULL,
    Kode_Sales varchar(50) NULL,
    Nama varchar(255) NULL,
    Kode_Stock_Owner varchar(50) NULL,
    Kode_Jenis varchar(50) NULL,
    Jumlah int NULL,
    Total money NULL
)
GO

CREATE TABLE saldo (
    kode_perusahaan varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    tahun varchar(10) NOT NULL,
    saldo money NULL,
    PRIMARY KEY (kode_perusahaan, kode_account, tahun)
)
GO

CREATE TABLE saldo_hutang (
    kode_perusahaan varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    Periode varchar(10) NULL,
    total money NULL,
    inv int NULL
)
GO

CREATE TABLE Saldo_LR (
    kode_perusahaan varchar(50) NULL,
    kode_account varchar(50) NULL,
    saldo money NULL,
    tahun varchar(10) NULL
)
GO

CREATE TABLE saldo_piutang (
    kode_perusahaan varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_customer varchar(50) NULL,
    Periode varchar(10) NULL,
    total money NULL,
    inv int NULL
)
GO

CREATE TABLE saldo_stock (
    kode_perusahaan varchar(50) NULL,
    periode varchar(10) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_barang varchar(50) NULL,
    kode_modal varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    jumlah int NULL,
    harga money NULL
)
GO

CREATE TABLE sales (
    kode_perusahaan varchar(50) NOT NULL,
    Kode_sales varchar(50) NOT NULL,
    Nama varchar(255) NULL,
    Alamat varchar(500) NULL,
    Telepon varchar(255) NULL,
    HP varchar(255) NULL,
    Target money NULL,
    nik varchar(255) NULL,
    aktif char(1) NULL,
    PRIMARY KEY (kode_perusahaan, Kode_sales)
)
GO

CREATE TABLE Server_Sync (
    kode_perusahaan varchar(50) NULL,
    tanggal datetime NULL,
    description varchar(500) NULL,
    reference_code varchar(255) NULL,
    qty int NULL,
    flag char(1) NULL,
    userid varchar(50) NULL
)
GO

CREATE TABLE service_bttj_detail (
    biaya money NULL,
    id_header varchar(50) NULL,
    jenis_tali varchar(255) NULL,
    kode_barang varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kondisi varchar(500) NULL,
    permintaan varchar(500) NULL,
    warna_dial varchar(255) NULL,
    warna_tali varchar(255) NULL
)
GO

CREATE TABLE service_bttj_header (
    id varchar(50) NOT NULL,
    batal char(1) NULL,
    flag_pakai char(1) NULL,
    foto varchar(max) NULL,
    hp_customer varchar(255) NULL,
    jenis_customer varchar(255) NULL,
    kode_customer varchar(50) NULL,
    kode_service varchar(50) NULL,
    kode_so varchar(50) NULL,
    kode_teknisi varchar(50) NULL,
    nama_customer varchar(255) NULL,
    no_faktur varchar(50) NULL,
    tanggal datetime NULL,
    total_biaya money NULL,
    PRIMARY KEY (id)
)
GO

CREATE TABLE service_cepat_detail (
    harga money NULL,
    id_header varchar(50) NULL,
    keterangan varchar(500) NULL
)
GO

CREATE TABLE service_cepat_header (
    id varchar(50) NOT NULL,
    batal char(1) NULL,
    flag_pakai char(1) NULL,
    foto varchar(max) NULL,
    hp varchar(255) NULL,
    jenis_customer varchar(255) NULL,
    kode_customer varchar(50) NULL,
    kode_so varchar(50) NULL,
    kode_teknisi varchar(50) NULL,
    nama varchar(255) NULL,
    no_faktur varchar(50) NULL,
    permintaan varchar(500) NULL,
    tanggal datetime NULL,
    PRIMARY KEY (id)
)
GO

CREATE TABLE service_jam (
    kode_perusahaan varchar(50) NOT NULL,
    no_faktur varchar(50) NOT NULL,
    tanggal datetime NULL,
    kode_kategori varchar(50) NULL,
    kode_customer varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_barang varchar(50) NULL,
    warna_dial varchar(255) NULL,
    jenis_tali varchar(255) NULL,
    warna_tali varchar(255) NULL,
    status_garansi varchar(255) NULL,
    lama_garansi varchar(50) NULL,
    kode_teknisi varchar(50) NULL,
    kondisi varchar(500) NULL,
    permintaan varchar(500) NULL,
    gtotal_jasa money NULL,
    gtotal_barang money NULL,
    selesai char(1) NULL,
    userid varchar(50) NULL,
    kirim varchar(255) NULL,
    alasan_batal varchar(500) NULL,
    batal char(1) NULL,
    cetak_spk int NULL,
    cetak_ulang int NULL,
    dp money NULL,
    est_tgl_selesai datetime NULL,
    garansi_mesin varchar(255) NULL,
    grand_total money NULL,
    id_mobile varchar(50) NULL,
    Img_QR varbinary(max) NULL,
    jenis_service varchar(255) NULL,
    kali_klaim_garansi int NULL,
    keterangan varchar(500) NULL,
    kode_transaksi varchar(50) NULL,
    no_faktur_mobile varchar(50) NULL,
    nota_hilang varchar(255) NULL,
    penerima varchar(255) NULL,
    pre_order char(1) NULL,
    step_ke int NULL,
    tanggal_batal datetime NULL,
    tgl_ambil datetime NULL,
    tgl_cu datetime NULL,
    tgl_selesai datetime NULL,
    userid_batal varchar(50) NULL,
    userid_cu varchar(50) NULL,
    UserID_SPK varchar(50) NULL,
    userid_tgl_ambil varchar(50) NULL,
    userid_tgl_selesai varchar(50) NULL,
    userid_update varchar(50) NULL,
    PRIMARY KEY (kode_perusahaan, no_faktur)
)
GO

CREATE TABLE service_jam_barang (
    kode_perusahaan varchar(50) NULL,
    no_faktur varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_barang varchar(50) NULL,
    kode_modal varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    urut_pembelian varchar(255) NULL,
    jumlah int NULL,
    harga money NULL,
    harga_beli money NULL,
    diskon_nominal money NULL,
    urutan int NULL,
    lama_garansi int NULL,
    tgl_garansi datetime NULL,
    tgl_potong_stock datetime NULL,
    batal char(1) NULL
)
GO

CREATE TABLE Service_Jam_CU (
    kode_perusahaan varchar(50) NULL,
    no_faktur varchar(50) NULL,
    userid varchar(50) NULL,
    tanggal datetime NULL
)
GO

CREATE TABLE service_jam_details (
    urutan int IDENTITY(1,1) NOT NULL,
    kode_perusahaan varchar(50) NULL,
    no_faktur varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_barang varchar(50) NULL,
    warna_dial varchar(255) NULL,
    jenis_tali varchar(255) NULL,
    warna_tali varchar(255) NULL,
    kondisi varchar(500) NULL,
    permintaan varchar(500) NULL,
    biaya_service money NULL,
    lama_garansi varchar(255) NULL,
    tgl_ambil datetime NULL,
    tgl_garansi datetime NULL,
    tgl_selesai datetime NULL,
    userid_tgl_ambil varchar(50) NULL,
    userid_tgl_selesai varchar(50) NULL,
    PRIMARY KEY (urutan)
)
GO

CREATE TABLE service_jam_details_ket (
    kode_perusahaan varchar(50) NULL,
    no_faktur varchar(50) NULL,
    urutan int NULL,
    keterangan varchar(500) NULL,
    harga money NULL
)
GO

CREATE TABLE service_jam_foto (
    kode_perusahaan varchar(50) NOT NULL,
    no_faktur varchar(50) NOT NULL,
    no_urut_foto int NOT NULL,
    foto varbinary(max) NULL,
    PRIMARY KEY (kode_perusahaan, no_faktur, no_urut_foto)
)
GO

CREATE TABLE Service_Jam_Jasa (
    kode_perusahaan varchar(50) NULL,
    no_faktur varchar(50) NULL,
    kode_jasa varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    jumlah int NULL,
    harga money NULL,
    diskon_nominal money NULL
)
GO

CREATE TABLE service_jam_klaim_barang (
    kode_perusahaan varchar(50) NULL,
    no_klaim_garansi varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_barang varchar(50) NULL,
    kode_modal varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    urut_pembelian varchar(255) NULL,
    jumlah int NULL,
    harga money NULL,
    harga_beli money NULL,
    diskon_nominal money NULL,
    nf_pembelian varchar(50) NULL,
    Tgl_Garansi datetime NULL,
    batal char(1) NULL
)
GO

CREATE TABLE service_jam_klaim_details (
    urutan int IDENTITY(1,1) NOT NULL,
    kode_perusahaan varchar(50) NULL,
    no_klaim_garansi varchar(50) NULL,
    no_faktur varchar(50) NULL,
    Kode_Stock_Owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_barang varchar(50) NULL,
    warna_dial varchar(255) NULL,
    jenis_tali varchar(255) NULL,
    warna_tali varchar(255) NULL,
    Kondisi varchar(500) NULL,
    Permintaan varchar(500) NULL,
    tgl_selesai datetime NULL,
    userid_tgl_selesai varchar(50) NULL,
    tgl_ambil datetime NULL,
    userid_tgl_ambil varchar(50) NULL,
    no_urut varchar(50) NULL,
    PRIMARY KEY (urutan)
)
GO

CREATE TABLE Service_Jam_Klaim_Garansi (
    kode_perusahaan varchar(50) NOT NULL,
    no_klaim_garansi varchar(50) NOT NULL,
    Tanggal datetime NULL,
    Kode_Stock_Owner varchar(50) NULL,
    no_faktur varchar(50) NULL,
    kondisi varchar(500) NULL,
    permintaan varchar(500) NULL,
    UserID varchar(50) NULL,
    Kode_Teknisi varchar(50) NULL,
    Kode_Kategori varchar(50) NULL,
    Kode_Customer varchar(50) NULL,
    batal char(1) NULL,
    cetak_ulang int NULL,
    tgl_cu datetime NULL,
    userid_cu varchar(50) NULL,
    PRIMARY KEY (kode_perusahaan, no_klaim_garansi)
)
GO

CREATE TABLE service_jam_klaim_jasa (
    kode_perusahaan varchar(50) NULL,
    diskon_nominal money NULL,
    harga money NULL,
    jumlah int NULL,
    kode_jasa varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    no_klaim_garansi varchar(50) NULL
)
GO

CREATE TABLE service_umum_detail (
    harga money NULL,
    id_header varchar(50) NULL,
    keterangan varchar(500) NULL
)
GO

CREATE TABLE service_umum_header (
    id varchar(50) NOT NULL,
    batal char(1) NULL,
    flag_pakai char(1) NULL,
    foto varchar(max) NULL,
    hp_customer varchar(255) NULL,
    jenis_customer varchar(255) NULL,
    jenis_tali varchar(255) NULL,
    kode_barang varchar(50) NULL,
    kode_customer varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_teknisi varchar(50) NULL,
    kondisi varchar(500) NULL,
    nama_customer varchar(255) NULL,
    no_faktur varchar(50) NULL,
    permintaan varchar(500) NULL,
    tanggal datetime NULL,
    warna_dial varchar(255) NULL,
    warna_tali varchar(255) NULL,
    PRIMARY KEY (id)
)
GO

CREATE TABLE Stock_In (
    kode_perusahaan varchar(50) NOT NULL,
    no_faktur varchar(50) NOT NULL,
    tanggal datetime NULL,
    kode_supplier varchar(50) NULL,
    keterangan varchar(500) NULL,
    userid varchar(50) NULL,
    PRIMARY KEY (kode_perusahaan, no_faktur)
)
GO

CREATE TABLE Stock_In_Details (
    urut int IDENTITY(1,1) NOT NULL,
    kode_perusahaan varchar(50) NULL,
    no_faktur varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_modal varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    kode_barang varchar(50) NULL,
    jumlah int NULL,
    harga_beli money NULL,
    harga_jual money NULL,
    total money NULL,
    PRIMARY KEY (urut)
)
GO

CREATE TABLE stock_owner (
    kode_perusahaan varchar(50) NOT NULL,
    kode_stock_owner varchar(50) NOT NULL,
    keterangan varchar(500) NULL,
    kode_faktur varchar(50) NULL,
    kepala_cabang varchar(255) NULL,
    alamat varchar(500) NULL,
    telepon varchar(255) NULL,
    whatsapp varchar(255) NULL,
    instagram varchar(255) NULL,
    jenis varchar(255) NULL,
    cetak_qr char(1) NULL,
    PRIMARY KEY (kode_perusahaan, kode_stock_owner)
)
GO

CREATE TABLE suppliers (
    kode_perusahaan varchar(50) NOT NULL,
    kode_supplier varchar(50) NOT NULL,
    nama varchar(255) NULL,
    alamat varchar(500) NULL,
    telepon varchar(255) NULL,
    contact_person varchar(255) NULL,
    hp varchar(255) NULL,
    limit_kredit money NULL,
    Nama_Bank varchar(255) NULL,
    no_rek varchar(50) NULL,
    nama_rek varchar(255) NULL,
    lama_jatuh_tempo int NULL,
    kode_account_hutang varchar(50) NULL,
    PRIMARY KEY (kode_perusahaan, kode_supplier)
)
GO

CREATE TABLE suppliers_diskon (
    kode_perusahaan varchar(50) NOT NULL,
    kode_supplier varchar(50) NOT NULL,
    kode_jenis varchar(50) NOT NULL,
    kode_merk varchar(50) NOT NULL,
    disc1 decimal(9,2) NULL,
    disc2 decimal(9,2) NULL,
    disc3 decimal(9,2) NULL,
    disc4 decimal(9,2) NULL,
    PRIMARY KEY (kode_perusahaan, kode_supplier, kode_jenis, kode_merk)
)
GO

CREATE TABLE Tbl_Buku_Besar (
    Kode_Perusahaan varchar(50) NULL,
    Kode_Voucher varchar(50) NULL,
    Tanggal datetime NULL,
    Kode_Account varchar(50) NULL,
    Perkiraan varchar(255) NULL,
    Keterangan varchar(500) NULL,
    Saldo money NULL,
    Debit money NULL,
    Kredit money NULL,
    Selisih money NULL,
    UserID varchar(50) NULL,
    Nomor int NULL
)
GO

CREATE TABLE Teknisi (
    kode_perusahaan varchar(50) NOT NULL,
    kode_stock_owner varchar(50) NOT NULL,
    kode_teknisi varchar(50) NOT NULL,
    Nama varchar(255) NULL,
    Alamat varchar(500) NULL,
    Telepon varchar(255) NULL,
    HP varchar(255) NULL,
    Target money NULL,
    nik varchar(255) NULL,
    aktif char(1) NULL,
    PRIMARY KEY (kode_perusahaan, kode_stock_owner, kode_teknisi)
)
GO

CREATE TABLE transfer_stock (
    kode_perusahaan varchar(50) NOT NULL,
    No_Faktur varchar(50) NOT NULL,
    tanggal datetime NULL,
    gudang_asal varchar(255) NULL,
    Gudang_Transit varchar(255) NULL,
    gudang_tujuan varchar(255) NULL,
    keterangan varchar(500) NULL,
    userid varchar(50) NULL,
    on_transit char(1) NULL,
    tgl_terima datetime NULL,
    PRIMARY KEY (kode_perusahaan, No_Faktur)
)
GO

CREATE TABLE transfer_stock_details (
    urut int IDENTITY(1,1) NOT NULL,
    kode_perusahaan varchar(50) NULL,
    No_Faktur varchar(50) NULL,
    gudang_asal varchar(255) NULL,
    gudang_transit varchar(255) NULL,
    gudang_tujuan varchar(255) NULL,
    kode_jenis varchar(50) NULL,
    kode_merk varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_barang varchar(50) NULL,
    kode_modal varchar(50) NULL,
    kode_supplier varchar(50) NULL,
    jumlah int NULL,
    harga_beli money NULL,
    Harga_Jual money NULL,
    Total money NULL,
    NF_Pembelian varchar(50) NULL,
    urut_pembelian varchar(255) NULL,
    tgl_beli datetime NULL,
    kode_stock_owner varchar(50) NULL,
    terima char(1) NULL,
    PRIMARY KEY (urut)
)
GO

CREATE TABLE users (
    kode_perusahaan varchar(50) NOT NULL,
    userid varchar(50) NOT NULL,
    username varchar(255) NULL,
    pass varchar(50) NULL,
    userlevel varchar(5) NULL,
    kode_account varchar(50) NULL,
    Computer_ID varchar(50) NULL,
    hak_otorisasi char(1) NULL,
    pass_mobile varchar(255) NULL,
    PRIMARY KEY (kode_perusahaan, userid)
)
GO

CREATE TABLE users_accounts (
    kode_perusahaan varchar(50) NOT NULL,
    userid varchar(50) NOT NULL,
    kode_account varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, userid, kode_account)
)
GO

CREATE TABLE users_cara_bayar (
    kode_perusahaan varchar(50) NOT NULL,
    userid varchar(50) NOT NULL,
    cara_bayar varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, userid, cara_bayar)
)
GO

CREATE TABLE users_settings (
    kode_perusahaan varchar(50) NOT NULL,
    userid varchar(50) NOT NULL,
    kode_proyek varchar(50) NULL,
    kode_stock_owner varchar(50) NULL,
    printer_thermal varchar(255) NULL,
    printer_garansi varchar(255) NULL,
    printer_laporan varchar(255) NULL,
    PRIMARY KEY (kode_perusahaan, userid)
)
GO

CREATE TABLE users_stock_owner (
    kode_perusahaan varchar(50) NOT NULL,
    userid varchar(50) NOT NULL,
    kode_stock_owner varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, userid, kode_stock_owner)
)
GO

CREATE TABLE usersmenu (
    kode_perusahaan varchar(50) NOT NULL,
    userid varchar(50) NOT NULL,
    child varchar(50) NOT NULL,
    PRIMARY KEY (kode_perusahaan, userid, child)
)
GO

CREATE TABLE usersmenu_laporan (
    kode_perusahaan varchar(50) NULL,
    userid varchar(50) NULL,
    laporan varchar(255) NULL
)
GO

CREATE TABLE voucher (
    kode_perusahaan varchar(50) NOT NULL,
    kode_program varchar(50) NOT NULL,
    Nama_Program varchar(255) NULL,
    keterangan varchar(500) NULL,
    Prefix varchar(50) NULL,
    jumlah_voucher int NULL,
    nilai_diskon money NULL,
    maks_pemakaian int NULL,
    syarat_spending money NULL,
    min_belanja_klaim money NULL,
    masa_berlaku_hari int NULL,
    tgl_mulai datetime NULL,
    tgl_akhir datetime NULL,
    aktif char(1) NULL,
    UserID varchar(50) NULL,
    Tgl_Input datetime NULL,
    PRIMARY KEY (kode_perusahaan, kode_program)
)
GO

CREATE TABLE voucher_details (
    kode_perusahaan varchar(50) NOT NULL,
    kode_voucher varchar(50) NOT NULL,
    alasan_batal varchar(500) NULL,
    kode_customer varchar(50) NULL,
    kode_kategori varchar(50) NULL,
    kode_program varchar(50) NULL,
    nilai_klaim money NULL,
    no_faktur_klaim varchar(50) NULL,
    no_faktur_sumber varchar(50) NULL,
    no_pelunasan varchar(50) NULL,
    status varchar(255) NULL,
    tgl_batal datetime NULL,
    tgl_diberikan datetime NULL,
    tgl_expired datetime NULL,
    tgl_klaim datetime NULL,
    userid_batal varchar(50) NULL,
    userid_diberikan varchar(50) NULL,
    userid_klaim varchar(50) NULL,
    PRIMARY KEY (kode_perusahaan, kode_voucher)
)
GO
