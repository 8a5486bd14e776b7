' Prints a sales-return document for the current company and the number in TxtNoFaktur, either as
' a report or as a thermal receipt. Cetak_Faktur checks that the return exists, then loads a
' Retur_Penjualan_Invoice report into the shared Print_Form viewer, filtered by the same company
' and number. Cetak_Faktur_Kecil makes the thermal printer the Windows default, prints a
' fixed-width receipt line by line from a joined query, then makes the earlier default printer the
' default again. Both rely on shared state set elsewhere, such as KodePerusahaan, SQL, the
' connection settings and xPThermal.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6


Partial Public Class Retur_Penjualan
    Inherits System.Windows.Forms.Form

    Private Sub Cetak_Faktur()
        Dim myreport As Retur_Penjualan_Invoice
        ' Single quotes are doubled so the values can sit inside the SQL string literals; this
        ' query only checks that the return exists before the report is built.
        SQL = "select kode_perusahaan from retur_penjualan where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
        SQL += "no_retur_jual = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        Using myds As DataSet = BindingTrans(SQL, False)
            With myds
                ' When no row matches, no report is built and the viewer is not shown.
                If .Tables("MyTable").Rows.Count <> 0 Then
                    myreport = New Retur_Penjualan_Invoice
                    With Print_Form
                        myreport.SetDataSource(myds)
                        myreport.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                        ' The selection formula limits the report to the same company and return
                        ' number as the existence check above.
                        CRSF = "{Retur_Penjualan.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Retur_Penjualan.No_Retur_Jual} = '" & TxtNoFaktur.Text & "'"
                        myreport.RecordSelectionFormula = CRSF
                        myreport.SummaryInfo.ReportTitle = ""
                        ' The suffix check stops the title from growing each time the form is
                        ' reused.
                        If Not .Text.EndsWith(" | Faktur Retur Penjualan") Then .Text += " | Faktur Retur Penjualan"
                        .CrystalReportViewer1.ReportSource = myreport
                        .CrystalReportViewer1.DisplayGroupTree = False
                        .Refresh()
                        .Show()
                    End With
                End If
            End With
        End Using
    End Sub

    Private Sub Cetak_Faktur_Kecil()
        Dim pr_printername As String
        Dim objpr As New PrintDocument
        ' The current default printer is read before it is changed, so it can be made the default
        ' again afterwards.
        pr_printername = objpr.DefaultPageSettings.PrinterSettings.PrinterName

        ' With no thermal printer configured, the current default is used, so switching printers
        ' changes nothing.
        If xPThermal = "" Then xPThermal = pr_printername

        'kembalikan kertas ke thermal
        Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", xPThermal), AppWinStyle.Hide)

        Dim brg_id As String = ""
        Dim ds As DataSet
        Dim lst As ArrayList
        Dim prt As Printer
        Dim Qty As Integer
        Dim HargaSatuan As Double

        Try
            Call OpenConn()

            SQL = "Select a.*,b.*,c.alamat,c.telepon,d.nama "
            SQL += "From Retur_Penjualan as a inner join Retur_Penjualan_Details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL += "a.no_retur_jual = b.no_retur_jual "
            SQL += "inner join perusahaan as c on a.kode_perusahaan = c.kode_perusahaan "
            SQL += "inner join customers as d on a.kode_perusahaan = d.kode_perusahaan and a.kode_kategori = d.kode_kategori and "
            SQL += "a.kode_customer = d.kode_customer "
            SQL += "inner join jenis_barang as e on b.kode_perusahaan = e.kode_perusahaan and b.kode_jenis = e.kode_jenis "
            SQL = SQL & "Where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and a.no_retur_jual = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' "
            ' Ordering by urut prints the detail lines in their stored sequence.
            SQL += "Order by b.urut"

            ' The join repeats header fields on every detail row, so header values below are read
            ' from row 0.
            ds = Binding(SQL, False)
            Using ds
                With ds.Tables("MyTable")
                    If .Rows.Count <> 0 Then
                        prt = New Printer
                        prt = New Printer
                        lst = New ArrayList
                        Qty = 0
                        ' Courier New is monospaced, so the padding below lines columns up under
                        ' the 42-character separators.
                        prt.Font = New Font("Courier New", 8, FontStyle.Bold)
                        prt.Print("RETUR PENJUALAN")
                        prt.Print(.Rows(0).Item("alamat"))
                        prt.Print(.Rows(0).Item("telepon"))

                        prt.Print("==========================================")
                        prt.Print(.Rows(0).Item("no_retur_jual") & "            " & Format(.Rows(0).Item("Tanggal"), "dd MMM yyyy | HH:mm"))

                        prt.Print(.Rows(0).Item("kode_customer") & " - " & .Rows(0).Item("nama"))
                        prt.Print("------------------------------------------")

                        For i = 0 To .Rows.Count - 1
                            brg_id = .Rows(i).Item("kode_jenis")
                            ' Qty counts detail rows, not units; lines of 5 and 3 units print
                            ' Total Qty 2.
                            Qty = Qty + 1
                            ' The unit price is derived from the line total, for example total
                            ' 30,000 over jumlah 3 gives 10,000.
                            HargaSatuan = (.Rows(i).Item("total") / .Rows(i).Item("jumlah"))
                            prt.Print(.Rows(i).Item("kode_jenis") & " - " & .Rows(i).Item("kode_Merk"))
                            prt.Print(.Rows(i).Item("kode_barang").PadRight(30, " "))
                            ' Quantity is padded to 3 characters, unit price to 10 and line total
                            ' to 11, with blank filler between, so the totals right-align.
                            prt.Print(Format(.Rows(i).Item("jumlah"), "N0").PadLeft(3) & " x " & Format(HargaSatuan, "N0").ToString.PadLeft(10, " ") & " " & " ".ToString.PadLeft(3, " ") & " " & " ".ToString.PadLeft(7, " ") & " " & Format(.Rows(i).Item("total"), "N0").ToString.PadLeft(11, " "))
                        Next

                        prt.Print("------------------------------------------")
                        ' The grand total comes from the header field gtotal, not from adding the
                        ' printed lines.
                        prt.Print("       Grand Total   :  Rp.".ToString.PadLeft(27, " ") & Format(.Rows(0).Item("gtotal"), "N0").ToString.PadLeft(13, " "))
                        prt.Print("       Total Qty     :  " & Format(Qty, "N0"))
                        prt.Print("------------------------------------------")
                        prt.Print("==========================================")


                        prt.Font = New Font("Courier New", 8, FontStyle.Bold)
                        prt.Print()

                        prt.Print()
                        prt.Print("Kasir".ToString.PadRight(15, " ") & "SPG".ToString.PadRight(15, " ") & "Customer")
                        prt.Print("")
                        prt.Print("")
                        prt.Print(.Rows(0).Item("userid").ToString.PadRight(15, " ") & "____________".ToString.PadRight(15, " ") & "____________")

                        prt.Print()
                        prt.Print("              - Terima Kasih -  ".ToString.PadLeft(26, " "))
                        ' EndDoc sends the accumulated page to the current default printer.
                        prt.EndDoc()
                    End If
                End With
            End Using

            'kembalikan kertas ke defaullt printer
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", pr_printername), AppWinStyle.Hide)
            ' The earlier default printer has just been made the default again, and the connection
            ' is closed once the receipt is sent.
            Call CloseConn()

        Catch ex As Exception
            'kembalikan kertas ke defaullt printer
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", pr_printername), AppWinStyle.Hide)
            ' On failure the default printer is also switched back and the connection closed
            ' before the message appears, so the thermal printer does not stay the default.
            Call CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
