Imports System.Data.SqlClient

''' <summary>
''' Shared helpers for values read from the database, document numbering and amounts in words.
''' It keeps its own connection string, so numbering can be read on a second connection while
''' the caller's Cn holds an open transaction.
''' </summary>
Module General_Class
    Private ConnectionString As String = ""

    Public Sub SetConnectionString(ByVal Server As String, ByVal Database As String, ByVal UserId As String, ByVal Password As String)
        ConnectionString = "Data Source=" & Server & ";Initial Catalog=" & Database & ";User Id=" & UserId & ";Password=" & Password & ";Connect Timeout=30"
    End Sub

    ''' <summary>
    ''' DBNull and Nothing give "", anything else its text.
    ''' </summary>
    Public Function CekNULL(ByVal Value As Object) As String
        If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
        Return Value.ToString
    End Function

    ''' <summary>
    ''' DBNull, Nothing and text that is not a number give 0, anything else its value.
    ''' </summary>
    Public Function CekZERO(ByVal Value As Object) As Double
        If Value Is Nothing OrElse IsDBNull(Value) OrElse Not IsNumeric(Value) Then Return 0
        Return CDbl(Value)
    End Function

    ''' <summary>
    ''' The next sequence number of a document code, Digit characters wide with leading zeros: the
    ''' highest code in Table whose FieldFilter equals FilterValue and whose Expression (such as
    ''' Left(no_faktur,8)) equals Prefix gives its last Digit characters plus 1; none gives 1.
    ''' The caller puts the prefix in front. Reads on its own connection.
    ''' </summary>
    Public Function Get_Last_Number(ByVal Table As String, ByVal Field As String, ByVal Digit As Integer, ByVal FieldFilter As String, ByVal FilterValue As String, ByVal Operand As String, ByVal Expression As String, ByVal Prefix As String) As String
        Using Connection As New SqlConnection(ConnectionString)
            Connection.Open()
            Return Next_Number(New SqlCommand("", Connection), Table, Field, Digit, FieldFilter, FilterValue, Operand, Expression, Prefix)
        End Using
    End Function

    ''' <summary>
    ''' Same rule as Get_Last_Number, read through the transaction that OpenConnTrans opened on Cn,
    ''' so codes written earlier in the same transaction are counted.
    ''' </summary>
    Public Function Get_Last_Number2(ByVal Table As String, ByVal Field As String, ByVal Digit As Integer, ByVal FieldFilter As String, ByVal FilterValue As String, ByVal Operand As String, ByVal Expression As String, ByVal Prefix As String) As String
        Return Next_Number(New SqlCommand("", Cn, Cmd.Transaction), Table, Field, Digit, FieldFilter, FilterValue, Operand, Expression, Prefix)
    End Function

    Private Function Next_Number(ByVal Command As SqlCommand, ByVal Table As String, ByVal Field As String, ByVal Digit As Integer, ByVal FieldFilter As String, ByVal FilterValue As String, ByVal Operand As String, ByVal Expression As String, ByVal Prefix As String) As String
        Dim Last As Integer = 0
        Command.CommandText = "select top 1 " & Field & " from " & Table & " where " & FieldFilter & " = @filter " & Operand & " " & Expression & " = @prefix order by " & Field & " desc"
        Command.Parameters.AddWithValue("@filter", FilterValue)
        Command.Parameters.AddWithValue("@prefix", Prefix)
        Using Reader As SqlDataReader = Command.ExecuteReader
            If Reader.Read Then Last = Val(Right(CekNULL(Reader.Item(0)), Digit))
        End Using
        Return Format(Last + 1, New String("0"c, Digit))
    End Function

    ''' <summary>
    ''' An amount in Indonesian words, upper case, each word followed by a space: 1500 gives
    ''' "SERIBU LIMA RATUS ". With Rupiah the words end in RUPIAH and stand in double quotes, as
    ''' they are printed after "Terbilang". Decimals are dropped.
    ''' </summary>
    Public Function SayRupiah(ByVal Amount As Double, Optional ByVal Rupiah As Boolean = True) As String
        Dim Words As String = Say(Fix(Math.Abs(Amount)))
        If Words = "" Then Words = "NOL "
        If Rupiah Then Return """" & Words & "RUPIAH"""
        Return Words
    End Function

    Private Function Say(ByVal Amount As Double) As String
        Dim Units() As String = {"", "SATU ", "DUA ", "TIGA ", "EMPAT ", "LIMA ", "ENAM ", "TUJUH ", "DELAPAN ", "SEMBILAN ", "SEPULUH ", "SEBELAS "}
        Select Case Amount
            Case Is < 12
                Return Units(Amount)
            Case Is < 20
                Return Units(Amount - 10) & "BELAS "
            Case Is < 100
                Return Units(Int(Amount / 10)) & "PULUH " & Units(Amount Mod 10)
            Case Is < 200
                Return "SERATUS " & Say(Amount - 100)
            Case Is < 1000
                Return Units(Int(Amount / 100)) & "RATUS " & Say(Amount Mod 100)
            Case Is < 2000
                Return "SERIBU " & Say(Amount - 1000)
            Case Is < 1000000
                Return Say(Int(Amount / 1000)) & "RIBU " & Say(Amount Mod 1000)
            Case Is < 1000000000
                Return Say(Int(Amount / 1000000)) & "JUTA " & Say(Amount Mod 1000000)
            Case Is < 1000000000000
                Return Say(Int(Amount / 1000000000)) & "MILIAR " & Say(Amount Mod 1000000000)
            Case Else
                Return Say(Int(Amount / 1000000000000)) & "TRILIUN " & Say(Amount Mod 1000000000000)
        End Select
    End Function
End Module
