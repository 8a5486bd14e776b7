-- Stored procedures the program calls (SQL Server), as plain statements.

-- Master_Voucher: creates the voucher codes of a programme (prefix followed by a 5-digit number,
-- 1 up to jumlah_voucher, status B). Its first row tells the screen the outcome: status
-- 'success' or 'gagal' and a message. Codes are made only for an existing programme with a prefix
-- and a count from 1 to 99999 that has none yet, and whose prefix no other programme of the
-- company has already used for its codes.
CREATE PROCEDURE sp_Generate_Voucher
    @kode_perusahaan varchar(50),
    @kode_program varchar(50)
AS
BEGIN
    SELECT CASE r.k WHEN 0 THEN 'success' ELSE 'gagal' END AS status,
        CASE r.k
            WHEN 1 THEN 'Program voucher tidak ditemukan'
            WHEN 2 THEN 'Kode voucher program ini sudah pernah digenerate'
            WHEN 3 THEN 'Prefix harus diisi dan jumlah voucher harus 1 sampai 99999'
            WHEN 4 THEN 'Prefix sudah dipakai program voucher lain'
            ELSE 'Kode voucher berhasil digenerate'
        END AS message
    FROM (SELECT
        CASE
            WHEN NOT EXISTS (SELECT 1 FROM voucher AS v WHERE v.kode_perusahaan = @kode_perusahaan AND v.kode_program = @kode_program) THEN 1
            WHEN EXISTS (SELECT 1 FROM voucher_details AS x WHERE x.kode_perusahaan = @kode_perusahaan AND x.kode_program = @kode_program) THEN 2
            WHEN EXISTS (SELECT 1 FROM voucher AS v WHERE v.kode_perusahaan = @kode_perusahaan AND v.kode_program = @kode_program
                         AND (ISNULL(v.Prefix, '') = '' OR ISNULL(v.Jumlah_Voucher, 0) < 1 OR v.Jumlah_Voucher > 99999)) THEN 3
            WHEN EXISTS (SELECT 1 FROM voucher AS v
                         INNER JOIN voucher AS p ON p.kode_perusahaan = v.kode_perusahaan AND p.Prefix = v.Prefix AND p.kode_program <> v.kode_program
                         INNER JOIN voucher_details AS x ON x.kode_perusahaan = p.kode_perusahaan AND x.kode_program = p.kode_program
                         WHERE v.kode_perusahaan = @kode_perusahaan AND v.kode_program = @kode_program) THEN 4
            ELSE 0
        END AS k) AS r

    INSERT INTO voucher_details (kode_perusahaan, kode_program, kode_voucher, status)
    SELECT v.kode_perusahaan, v.kode_program, CONCAT(v.Prefix, e.d, d4.d, c.d, b.d, a.d), 'B'
    FROM voucher AS v
    CROSS JOIN vw_angka AS a
    CROSS JOIN vw_angka AS b
    CROSS JOIN vw_angka AS c
    CROSS JOIN vw_angka AS d4
    CROSS JOIN vw_angka AS e
    WHERE v.kode_perusahaan = @kode_perusahaan AND v.kode_program = @kode_program
      AND ISNULL(v.Prefix, '') <> ''
      AND e.n * 10000 + d4.n * 1000 + c.n * 100 + b.n * 10 + a.n BETWEEN 1 AND v.Jumlah_Voucher
      AND NOT EXISTS (SELECT 1 FROM voucher_details AS x WHERE x.kode_perusahaan = v.kode_perusahaan AND x.kode_program = v.kode_program)
      AND NOT EXISTS (SELECT 1 FROM voucher AS p
                      INNER JOIN voucher_details AS x ON x.kode_perusahaan = p.kode_perusahaan AND x.kode_program = p.kode_program
                      WHERE p.kode_perusahaan = v.kode_perusahaan AND p.Prefix = v.Prefix AND p.kode_program <> v.kode_program)
END
GO

-- L_Service_Jam (technician incentive recap): refills RPT_Rekap_Jual_Per_Jenis for the user with
-- the items of one type (e.g. BT, batteries) per technician and stock owner in the period:
-- Urut 1 = sold on sales invoices (by invoice date), Urut 2 = fitted in watch services (by date
-- finished). An empty stock owner or technician means all.
CREATE PROCEDURE SP_RPT_Rekap_Jual_Per_Jenis
    @userid varchar(50),
    @kode_perusahaan varchar(50),
    @tgl1 datetime,
    @tgl2 datetime,
    @kode_stock_owner varchar(50),
    @jenis varchar(50),
    @kode_teknisi varchar(50)
AS
BEGIN
    DELETE FROM RPT_Rekap_Jual_Per_Jenis WHERE UserID = @userid

    INSERT INTO RPT_Rekap_Jual_Per_Jenis (UserID, Kode_Perusahaan, Urut, Keterangan, Kode_Sales, Nama, Kode_Stock_Owner, Kode_Jenis, Jumlah, Total)
    SELECT @userid, d.Kode_Perusahaan, 1, 'PENJUALAN', ISNULL(d.kode_teknisi, ''), ISNULL(MAX(t.Nama), ''), d.Kode_Stock_Owner, d.Kode_Jenis,
           SUM(ISNULL(d.Jumlah, 0)), SUM(ISNULL(d.Total, 0))
    FROM Penjualan AS p
    INNER JOIN Penjualan_Details AS d ON p.Kode_Perusahaan = d.Kode_Perusahaan AND p.No_Faktur = d.No_Faktur
    LEFT OUTER JOIN Teknisi AS t ON d.Kode_Perusahaan = t.kode_perusahaan AND d.Kode_Stock_Owner = t.kode_stock_owner AND d.kode_teknisi = t.kode_teknisi
    WHERE p.Kode_Perusahaan = @kode_perusahaan AND p.batal IS NULL
      AND p.Tanggal >= @tgl1 AND p.Tanggal < DATEADD(day, 1, @tgl2)
      AND d.Kode_Jenis = @jenis
      AND (@kode_stock_owner = '' OR d.Kode_Stock_Owner = @kode_stock_owner)
      AND (@kode_teknisi = '' OR d.kode_teknisi = @kode_teknisi)
    GROUP BY d.Kode_Perusahaan, d.kode_teknisi, d.Kode_Stock_Owner, d.Kode_Jenis

    INSERT INTO RPT_Rekap_Jual_Per_Jenis (UserID, Kode_Perusahaan, Urut, Keterangan, Kode_Sales, Nama, Kode_Stock_Owner, Kode_Jenis, Jumlah, Total)
    SELECT @userid, s.kode_perusahaan, 2, 'SERVICE JAM', ISNULL(s.kode_teknisi, ''), ISNULL(MAX(t.Nama), ''), s.kode_stock_owner, b.kode_jenis,
           SUM(ISNULL(b.jumlah, 0)), SUM(ISNULL(b.jumlah, 0) * ISNULL(b.harga, 0) - ISNULL(b.diskon_nominal, 0))
    FROM service_jam AS s
    INNER JOIN service_jam_barang AS b ON s.kode_perusahaan = b.kode_perusahaan AND s.no_faktur = b.no_faktur
    LEFT OUTER JOIN Teknisi AS t ON s.kode_perusahaan = t.kode_perusahaan AND s.kode_stock_owner = t.kode_stock_owner AND s.kode_teknisi = t.kode_teknisi
    WHERE s.kode_perusahaan = @kode_perusahaan AND s.batal IS NULL AND b.batal IS NULL
      AND b.kode_jenis = @jenis
      AND (@kode_stock_owner = '' OR s.kode_stock_owner = @kode_stock_owner)
      AND (@kode_teknisi = '' OR s.kode_teknisi = @kode_teknisi)
      AND ((s.tgl_selesai >= @tgl1 AND s.tgl_selesai < DATEADD(day, 1, @tgl2))
           OR EXISTS (SELECT 1 FROM service_jam_details AS x WHERE x.kode_perusahaan = s.kode_perusahaan AND x.no_faktur = s.no_faktur
                      AND x.tgl_selesai >= @tgl1 AND x.tgl_selesai < DATEADD(day, 1, @tgl2)))
    GROUP BY s.kode_perusahaan, s.kode_teknisi, s.kode_stock_owner, b.kode_jenis
END
GO

-- Laba_Rugi / Neraca (GetSaldoBerjalan): debit and credit totals of the journal per account in a
-- period, for the accounts whose code starts with @kode_account (a 3-character group or a
-- 6-character account), for one project or, with 'GABU', all projects.
CREATE PROCEDURE SP_Get_Jurnal_LR_N
    @kode_perusahaan varchar(50),
    @kode_proyek varchar(50),
    @tgl_awal datetime,
    @tgl_akhir datetime,
    @kode_account varchar(50)
AS
BEGIN
    SELECT d.kode_account, a.posisi, SUM(ISNULL(d.debit, 0)) AS debit, SUM(ISNULL(d.kredit, 0)) AS kredit
    FROM Jurnal AS j
    INNER JOIN Detail_Jurnal AS d ON j.kode_perusahaan = d.Kode_Perusahaan AND j.kode_voucher = d.kode_voucher
    INNER JOIN accounts AS a ON d.Kode_Perusahaan = a.kode_perusahaan AND d.kode_account = a.kode_account
    WHERE j.kode_perusahaan = @kode_perusahaan
      AND (@kode_proyek = 'GABU' OR j.kode_proyek = @kode_proyek)
      AND j.Tanggal BETWEEN @tgl_awal AND @tgl_akhir
      AND LEFT(d.kode_account, LEN(@kode_account)) = @kode_account
    GROUP BY d.kode_account, a.posisi
END
GO
