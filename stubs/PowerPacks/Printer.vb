' Stand-in for the VB PowerPacks VB6-compatibility Printer: lays text and pictures out in twips and prints them on the default (CUPS) printer at EndDoc.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Namespace Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

    ''' <summary>
    ''' The VB6 Printer object as the program uses it. Positions and sizes are in twips (1440 to the
    ''' inch) from the top-left of the page. Print writes a line at CurrentX/CurrentY and moves to the
    ''' start of the next line; a line that would run off the page starts a new page. Nothing reaches
    ''' the printer until EndDoc, which sends the pages to the printer that is the default at that
    ''' moment (the program makes its thermal printer the default just before printing).
    ''' </summary>
    Public Class Printer
        Private Const TwipsPerInch As Single = 1440
        Private Const TwipsPerHundredth As Single = 14.4
        ' A page's Graphics draws in 1/100 inch; Mono's printing Graphics draws in points (1/72 inch)
        ' whatever its PageUnit says.
        Private Shared ReadOnly TwipsPerUnit As Single = If(Type.GetType("Mono.Runtime") Is Nothing, TwipsPerHundredth, 20.0F)
        ' A bitmap made in memory under Mono has no resolution; VB6 takes a picture at screen resolution.
        Private Const ScreenDpi As Single = 96

        Private ReadOnly Pages As New List(Of List(Of Action(Of Graphics)))
        Private Paper As PaperSize

        ''' <summary>Horizontal position of the next Print, in twips.</summary>
        Public Property CurrentX As Single
        ''' <summary>Vertical position of the next Print, in twips.</summary>
        Public Property CurrentY As Single
        ''' <summary>The font of the lines printed from now on.</summary>
        Public Property Font As Font = New Font("Courier New", 10)

        Public Sub New()
            Pages.Add(New List(Of Action(Of Graphics)))
        End Sub

        ''' <summary>The name of the printer the document goes to (the current default printer).</summary>
        Public ReadOnly Property DeviceName As String
            Get
                Return DefaultPrinterName()
            End Get
        End Property

        ''' <summary>Page width in twips; setting it gives the pages a paper of that width.</summary>
        Public Property Width As Integer
            Get
                Return CInt(CurrentPaper().Width * TwipsPerHundredth)
            End Get
            Set(ByVal value As Integer)
                Paper = New PaperSize("Custom", CInt(value / TwipsPerHundredth), CurrentPaper().Height)
            End Set
        End Property

        ''' <summary>Page height in twips; setting it gives the pages a paper of that height.</summary>
        Public Property Height As Integer
            Get
                Return CInt(CurrentPaper().Height * TwipsPerHundredth)
            End Get
            Set(ByVal value As Integer)
                Paper = New PaperSize("Custom", CurrentPaper().Width, CInt(value / TwipsPerHundredth))
            End Set
        End Property

        ''' <summary>The paper by its VB6 number (1 Letter, 5 Legal, 9 A4 ...), one the printer offers.</summary>
        Public Property PaperSize As Short
            Get
                Return CShort(CurrentPaper().RawKind)
            End Get
            Set(ByVal value As Short)
                Dim Settings As New PrinterSettings With {.PrinterName = DefaultPrinterName()}
                For Each Size As PaperSize In Settings.PaperSizes
                    If Size.RawKind = value Then
                        Paper = Size
                        Exit Property
                    End If
                Next
                Throw New ArgumentException("Paper size " & value & " is not offered by printer " & Settings.PrinterName)
            End Set
        End Property

        ''' <summary>Prints one line (nothing or an empty value gives an empty line).</summary>
        Public Sub Print(Optional ByVal text As Object = Nothing)
            Dim Line As String = Convert.ToString(text)
            Dim LineHeight As Single = Font.GetHeight(TwipsPerInch)
            If CurrentY + LineHeight > Height AndAlso Pages(Pages.Count - 1).Count > 0 Then NewPage()
            If Line.Length > 0 Then
                Dim LineFont As Font = Font, X As Single = CurrentX / TwipsPerUnit, Y As Single = CurrentY / TwipsPerUnit
                Pages(Pages.Count - 1).Add(Sub(G) G.DrawString(Line, LineFont, Brushes.Black, X, Y))
            End If
            CurrentX = 0
            CurrentY += LineHeight
        End Sub

        ''' <summary>
        ''' Draws a picture with its top-left at (x1, y1), width1 by height1 twips (a missing or NaN size
        ''' is the picture's own). x2, y2, width2, height2 pick the part of the picture, in twips of it.
        ''' </summary>
        Public Sub PaintPicture(ByVal picture As Image, ByVal x1 As Single, ByVal y1 As Single,
                                Optional ByVal width1 As Single = Single.NaN, Optional ByVal height1 As Single = Single.NaN,
                                Optional ByVal x2 As Single = 0, Optional ByVal y2 As Single = 0,
                                Optional ByVal width2 As Single = Single.NaN, Optional ByVal height2 As Single = Single.NaN)
            Dim PictureCopy As New Bitmap(picture)
            Dim PixelX As Single = If(PictureCopy.HorizontalResolution > 0, PictureCopy.HorizontalResolution, ScreenDpi) / TwipsPerInch
            Dim PixelY As Single = If(PictureCopy.VerticalResolution > 0, PictureCopy.VerticalResolution, ScreenDpi) / TwipsPerInch
            Dim Source As New RectangleF(x2 * PixelX, y2 * PixelY,
                                         If(Single.IsNaN(width2), PictureCopy.Width - x2 * PixelX, width2 * PixelX),
                                         If(Single.IsNaN(height2), PictureCopy.Height - y2 * PixelY, height2 * PixelY))
            Dim Target As New RectangleF(x1 / TwipsPerUnit, y1 / TwipsPerUnit,
                                         If(Single.IsNaN(width1), Source.Width / PixelX, width1) / TwipsPerUnit,
                                         If(Single.IsNaN(height1), Source.Height / PixelY, height1) / TwipsPerUnit)
            Pages(Pages.Count - 1).Add(Sub(G) G.DrawImage(PictureCopy, Target, Source, GraphicsUnit.Pixel))
        End Sub

        ''' <summary>Ends the current page; what follows goes on a new one, from the top-left.</summary>
        Public Sub NewPage()
            Pages.Add(New List(Of Action(Of Graphics)))
            CurrentX = 0
            CurrentY = 0
        End Sub

        ''' <summary>Sends the pages to the default printer as one document and starts afresh.</summary>
        Public Sub EndDoc()
            Dim Done As List(Of List(Of Action(Of Graphics))) = Pages.FindAll(Function(P) P.Count > 0)
            Pages.Clear()
            Pages.Add(New List(Of Action(Of Graphics)))
            CurrentX = 0
            CurrentY = 0
            If Done.Count = 0 Then Exit Sub

            Using Document As New PrintDocument()
                Document.PrintController = New StandardPrintController()
                Document.PrinterSettings.PrinterName = DefaultPrinterName()
                If Paper IsNot Nothing Then Document.DefaultPageSettings.PaperSize = Paper
                Dim PageNo As Integer = 0
                AddHandler Document.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        For Each Draw As Action(Of Graphics) In Done(PageNo)
                            Draw(e.Graphics)
                        Next
                        PageNo += 1
                        e.HasMorePages = PageNo < Done.Count
                    End Sub
                Document.Print()
            End Using
        End Sub

        Private Function CurrentPaper() As PaperSize
            If Paper Is Nothing Then Paper = New PrinterSettings With {.PrinterName = DefaultPrinterName()}.DefaultPageSettings.PaperSize
            Return Paper
        End Function

        ' The default printer as CUPS has it now (lpoptions -d / lpadmin -d). Mono's PrinterSettings
        ' reads the default once per process, so a switch made while the program runs would be missed.
        Private Shared Function DefaultPrinterName() As String
            Dim Dests As IntPtr = IntPtr.Zero
            Dim Count As Integer = cupsGetDests(Dests)
            Try
                Dim Dest As IntPtr = cupsGetDest(Nothing, Nothing, Count, Dests)
                If Dest = IntPtr.Zero Then Return ""
                Return Marshal.PtrToStringAnsi(Marshal.ReadIntPtr(Dest))
            Finally
                cupsFreeDests(Count, Dests)
            End Try
        End Function

        <DllImport("libcups")>
        Private Shared Function cupsGetDests(ByRef dests As IntPtr) As Integer
        End Function

        <DllImport("libcups")>
        Private Shared Function cupsGetDest(ByVal name As String, ByVal instance As String, ByVal numDests As Integer, ByVal dests As IntPtr) As IntPtr
        End Function

        <DllImport("libcups")>
        Private Shared Sub cupsFreeDests(ByVal numDests As Integer, ByVal dests As IntPtr)
        End Sub
    End Class

End Namespace
