-- Views of the IxsaDex database (SQL Server), with the columns their callers read.

-- Menu rows a user may open in a company (Dynamic_Menu): master_menu joined to usersmenu.
CREATE VIEW vw_menu AS
SELECT u.kode_perusahaan, u.userid, m.child, m.parent, m.kdlevel, m.caption, m.formname AS FormName
FROM master_menu AS m
INNER JOIN usersmenu AS u ON m.child = u.child
GO

-- General-ledger lines (Buku_Besar): journal header, its lines and the account's name and side.
CREATE VIEW vw_buku_besar AS
SELECT j.kode_perusahaan, j.kode_voucher, j.Tanggal AS tanggal, j.kode_proyek, j.Ref_No,
       d.keterangan AS Keterangan, d.kode_account, a.keterangan AS Nama, a.posisi,
       d.debit, d.kredit, d.nomor
FROM Jurnal AS j
INNER JOIN Detail_Jurnal AS d ON j.kode_perusahaan = d.Kode_Perusahaan AND j.kode_voucher = d.kode_voucher
INNER JOIN accounts AS a ON d.Kode_Perusahaan = a.kode_perusahaan AND d.kode_account = a.kode_account
GO

-- Lines of one journal with the account name (Display_Jurnal).
CREATE VIEW VW_Detail_Account_Jurnal AS
SELECT d.Kode_Perusahaan AS kode_perusahaan, d.kode_voucher, d.kode_account AS Kode_account,
       ISNULL(a.keterangan, '') AS Perkiraan, d.keterangan AS Keterangan,
       d.debit AS Debit, d.kredit AS Kredit, d.nomor
FROM Detail_Jurnal AS d
LEFT OUTER JOIN accounts AS a ON d.Kode_Perusahaan = a.kode_perusahaan AND d.kode_account = a.kode_account
GO

-- Opening balances with the account name (Manajemen_Saldo_Account).
CREATE VIEW VW_Accounts AS
SELECT s.kode_perusahaan, s.kode_account, a.keterangan AS Keterangan, s.tahun AS Tahun, s.saldo
FROM saldo AS s
INNER JOIN accounts AS a ON s.kode_perusahaan = a.kode_perusahaan AND s.kode_account = a.kode_account
GO

-- Accounts not yet placed in any profit-and-loss or balance-sheet group (Laba_Rugi, Neraca).
CREATE VIEW vw_sisa_account AS
SELECT a.kode_perusahaan, a.kode_account, a.keterangan
FROM accounts AS a
WHERE NOT EXISTS (SELECT 1 FROM LR_Penjualan AS x WHERE x.kode_perusahaan = a.kode_perusahaan AND x.kode_account = a.kode_account)
  AND NOT EXISTS (SELECT 1 FROM LR_Pembelian AS x WHERE x.kode_perusahaan = a.kode_perusahaan AND x.kode_account = a.kode_account)
  AND NOT EXISTS (SELECT 1 FROM LR_HPP AS x WHERE x.kode_perusahaan = a.kode_perusahaan AND x.kode_account = a.kode_account)
  AND NOT EXISTS (SELECT 1 FROM LR_Biaya AS x WHERE x.kode_perusahaan = a.kode_perusahaan AND x.kode_account = a.kode_account)
  AND NOT EXISTS (SELECT 1 FROM LR_Pendapatan AS x WHERE x.kode_perusahaan = a.kode_perusahaan AND x.kode_account = a.kode_account)
  AND NOT EXISTS (SELECT 1 FROM LR_Biaya_Lain AS x WHERE x.kode_perusahaan = a.kode_perusahaan AND x.kode_account = a.kode_account)
  AND NOT EXISTS (SELECT 1 FROM LR_Pajak AS x WHERE x.kode_perusahaan = a.kode_perusahaan AND x.kode_account = a.kode_account)
  AND NOT EXISTS (SELECT 1 FROM N_Aktiva_Lancar AS x WHERE x.kode_perusahaan = a.kode_perusahaan AND x.kode_account = a.kode_account)
  AND NOT EXISTS (SELECT 1 FROM N_Aktiva_Tetap AS x WHERE x.kode_perusahaan = a.kode_perusahaan AND x.kode_account = a.kode_account)
  AND NOT EXISTS (SELECT 1 FROM N_Aktiva_Lain AS x WHERE x.kode_perusahaan = a.kode_perusahaan AND x.kode_account = a.kode_account)
  AND NOT EXISTS (SELECT 1 FROM N_Biaya_Dibayar_Dimuka AS x WHERE x.kode_perusahaan = a.kode_perusahaan AND x.kode_account = a.kode_account)
  AND NOT EXISTS (SELECT 1 FROM N_Hutang_Lancar AS x WHERE x.kode_perusahaan = a.kode_perusahaan AND x.kode_account = a.kode_account)
  AND NOT EXISTS (SELECT 1 FROM N_Hutang_Jangka_Panjang AS x WHERE x.kode_perusahaan = a.kode_perusahaan AND x.kode_account = a.kode_account)
  AND NOT EXISTS (SELECT 1 FROM N_Pendapatan_Diterima_Dimuka AS x WHERE x.kode_perusahaan = a.kode_perusahaan AND x.kode_account = a.kode_account)
  AND NOT EXISTS (SELECT 1 FROM N_Modal AS x WHERE x.kode_perusahaan = a.kode_perusahaan AND x.kode_account = a.kode_account)
GO

-- Counted stock lines with the stock-take date (Opname reports).
CREATE VIEW vw_Opname AS
SELECT o.kode_perusahaan, o.kode_opname, o.tanggal, d.kode_stock_owner, d.kode_jenis, d.kode_merk, d.kode_kategori,
       d.kode_barang, d.kode_modal, d.kode_supplier, d.jumlah, d.harga_beli, d.harga_jual
FROM Opname AS o
INNER JOIN opname_details AS d ON o.kode_perusahaan = d.kode_perusahaan AND o.kode_opname = d.kode_opname
GO

-- Counted quantity per item of one stock-take (Opname comparison report).
CREATE VIEW vw_Opname1 AS
SELECT o.kode_perusahaan, o.kode_opname, o.tanggal, d.kode_stock_owner, d.kode_jenis, d.kode_merk, d.kode_kategori,
       d.kode_barang, d.kode_modal, d.kode_supplier, SUM(d.jumlah) AS jumlah, MAX(d.harga_beli) AS harga_beli
FROM Opname AS o
INNER JOIN opname_details AS d ON o.kode_perusahaan = d.kode_perusahaan AND o.kode_opname = d.kode_opname
GROUP BY o.kode_perusahaan, o.kode_opname, o.tanggal, d.kode_stock_owner, d.kode_jenis, d.kode_merk, d.kode_kategori,
         d.kode_barang, d.kode_modal, d.kode_supplier
GO

-- The digits 0 to 9 as number and character: the numbers source of sp_Generate_Voucher.
CREATE VIEW vw_angka AS
SELECT 0 AS n, '0' AS d UNION ALL SELECT 1, '1' UNION ALL SELECT 2, '2' UNION ALL SELECT 3, '3' UNION ALL SELECT 4, '4'
UNION ALL SELECT 5, '5' UNION ALL SELECT 6, '6' UNION ALL SELECT 7, '7' UNION ALL SELECT 8, '8' UNION ALL SELECT 9, '9'
GO
