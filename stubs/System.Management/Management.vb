' Stand-in for System.Management (WMI), which Mono does not implement: serves "SELECT * FROM Win32_Processor" with ProcessorId read off this machine's /proc/cpuinfo.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace System.Management

    ''' <summary>Runs a WQL query; only the class Win32_Processor is served.</summary>
    Public Class ManagementObjectSearcher
        Private ReadOnly QueryString As String

        Public Sub New(ByVal queryString As String)
            Me.QueryString = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim Match As Match = Regex.Match(QueryString, "^\s*SELECT\s+\*\s+FROM\s+(\w+)\s*$", RegexOptions.IgnoreCase)
            ' Any query other than SELECT * FROM Win32_Processor throws NotSupportedException
            ' here, whereas System.Management runs arbitrary WQL.
            If Not Match.Success OrElse Not Match.Groups(1).Value.Equals("Win32_Processor", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("WMI query not served: " & QueryString)
            End If
            Return New ManagementObjectCollection(Win32Processors())
        End Function

        ' One Win32_Processor per physical processor (socket), as /proc/cpuinfo lists them.
        Private Shared Function Win32Processors() As List(Of ManagementObject)
            Dim Result As New List(Of ManagementObject)
            Dim Seen As New HashSet(Of String)
            For Each Block As String In File.ReadAllText("/proc/cpuinfo").Split(New String() {vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim Fields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For Each Line As String In Block.Split(ChrW(10))
                    Dim Colon As Integer = Line.IndexOf(":"c)
                    If Colon > 0 Then Fields(Line.Substring(0, Colon).Trim()) = Line.Substring(Colon + 1).Trim()
                Next
                Dim Socket As String = If(Fields.ContainsKey("physical id"), Fields("physical id"), "0")
                If Not Seen.Add(Socket) Then Continue For
                Dim Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                ' Only ProcessorId is set, and it is rebuilt from the text of /proc/cpuinfo rather
                ' than read by CPUID, so EDX bits whose flag name Linux does not list stay zero;
                ' every other Win32_Processor property the library offers is absent, so reading it
                ' throws KeyNotFoundException.
                Properties("ProcessorId") = ProcessorId(Fields)
                Result.Add(New ManagementObject(Properties))
            Next
            Return Result
        End Function

        ' CPUID leaf 1 as Windows shows it: EDX (feature bits) then EAX (signature), 16 hex digits.
        Private Shared Function ProcessorId(ByVal Fields As Dictionary(Of String, String)) As String
            ' Linux names of the CPUID 1 EDX bits, bit 0 first ("" = reserved bit).
            Dim EdxNames() As String = {"fpu", "vme", "de", "pse", "tsc", "msr", "pae", "mce", "cx8", "apic", "", "sep",
                                        "mtrr", "pge", "mca", "cmov", "pat", "pse36", "pn", "clflush", "", "dts",
                                        "acpi", "mmx", "fxsr", "sse", "sse2", "ss", "ht", "tm", "ia64", "pbe"}
            Dim Flags As New HashSet(Of String)(If(Fields.ContainsKey("flags"), Fields("flags"), "").Split(" "c))
            Dim Edx As UInteger = 0
            For Bit As Integer = 0 To 31
                If EdxNames(Bit) <> "" AndAlso Flags.Contains(EdxNames(Bit)) Then Edx = Edx Or (1UI << Bit)
            Next
            Dim Family As Integer = Number(Fields, "cpu family"), Model As Integer = Number(Fields, "model"), Stepping As Integer = Number(Fields, "stepping")
            Dim BaseFamily As Integer = Math.Min(Family, 15)
            Dim Eax As UInteger = CUInt(Stepping And 15) Or CUInt((Model And 15) << 4) Or CUInt(BaseFamily << 8) Or
                                  CUInt(((Model >> 4) And 15) << 16) Or CUInt(((Family - BaseFamily) And 255) << 20)
            Return Edx.ToString("X8") & Eax.ToString("X8")
        End Function

        Private Shared Function Number(ByVal Fields As Dictionary(Of String, String), ByVal Name As String) As Integer
            Dim Value As Integer
            If Fields.ContainsKey(Name) AndAlso Integer.TryParse(Fields(Name), Value) Then Return Value
            Return 0
        End Function
    End Class

    ''' <summary>The objects a query found.</summary>
    Public Class ManagementObjectCollection
        Implements IEnumerable

        ''' <summary>
        ''' Only enumeration is offered here; the library class also provides Count, CopyTo and
        ''' Dispose.
        ''' </summary>
        Private ReadOnly Items As List(Of ManagementObject)

        Friend Sub New(ByVal items As List(Of ManagementObject))
            Me.Items = items
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    ''' <summary>One WMI object; its properties are read by name.</summary>
    Public Class ManagementObject
        Private ReadOnly Properties As Dictionary(Of String, Object)

        Friend Sub New(ByVal properties As Dictionary(Of String, Object))
            Me.Properties = properties
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return Properties(propertyName)
            End Get
        End Property
    End Class

End Namespace
