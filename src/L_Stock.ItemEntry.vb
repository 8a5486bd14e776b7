' Handles item entry on the L_Stock form. Picking a row in the LBarang list fills the item text
' boxes, and Enter then moves focus from the list to CmbValue and on to Tgl1. GetJumlahDariQuery
' totals the Jumlah column of a query result.
Imports System.Drawing.Printing
Imports IxsaDex.General_Module

Partial Public Class L_Stock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing when no row is focused. Otherwise the focused row must have at least three
    ''' columns: its text and subitems 1 and 2 go to TxtKdBarang, TxtKS and TxtKM. The list is then
    ''' hidden and focus passes to CmbValue.
    ''' </summary>
    Private Sub LBarang_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBarang.DoubleClick
        Dim St, Nm, KM As String
        If LBarang.FocusedItem Is Nothing Then Exit Sub
        St = LBarang.FocusedItem.Text
        Nm = LBarang.FocusedItem.SubItems(1).Text
        KM = LBarang.FocusedItem.SubItems(2).Text

        TxtKdBarang.Text = St
        TxtKS.Text = Nm
        TxtKM.Text = KM

        LBarang.Visible = False

        CmbValue.Focus()

    End Sub

    ''' <summary>
    ''' Enter reuses the double-click handler, so keyboard and mouse picks fill the same fields.
    ''' </summary>
    Private Sub LBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LBarang.KeyDown
        If e.KeyCode = Keys.Enter Then
            LBarang_DoubleClick(LBarang, e)
        End If
    End Sub

    ''' <summary>
    ''' Runs Query through Binding, reads table MyTable and adds CekZERO of each row's Jumlah. For
    ''' example, rows holding 2 and 3.5 give 5.5 if CekZERO returns them unchanged. A table with no
    ''' rows returns 0.
    ''' </summary>
    Function GetJumlahDariQuery(ByVal Query As String) As Double
        Dim TBL As DataTable
        Dim JumlahX As Double = 0

        ' Using disposes the DataSet on both return paths.
        Using DS As DataSet = Binding(Query, False)
            TBL = DS.Tables("MyTable")

            If TBL.Rows.Count <> 0 Then
                For i As Integer = 0 To TBL.Rows.Count - 1
                    JumlahX = JumlahX + CekZERO(TBL.Rows(i)("Jumlah"))
                Next

                Return JumlahX
            End If

            Return 0
        End Using

    End Function

    Private Sub CmbMerk_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbMerk.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Enter in CmbValue moves focus on to Tgl1, the next step after an item is picked.
    ''' </summary>
    Private Sub CmbValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbValue.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Tgl1.Focus()
        End If
    End Sub
End Class
