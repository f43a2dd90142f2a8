' Stand-in for the report engine, which can't be had here: a report base whose subclass lays out
' text on pages when Run is called, a viewer control that paints the pages, a PDF export, and a
' print that, the printer being a device, writes the job as a PDF named after the printer in the
' temp folder and says where on standard output. Only what the program calls is here.
Imports System.IO
Imports System.Text

Namespace ActiveReports

    ''' <summary>A report: Run clears the pages and has the subclass lay them out in MakePages.</summary>
    Public MustInherit Class ActiveReport
        Public Const PageWidth As Integer = 842
        Public Const PageHeight As Integer = 595

        Public DataSource As Object
        Public ReadOnly Pages As New List(Of ReportPage)

        Public Sub Run()
            Pages.Clear()
            MakePages()
        End Sub

        Protected MustOverride Sub MakePages()

        Protected Function AddPage() As ReportPage
            AddPage = New ReportPage
            Pages.Add(AddPage)
        End Function

        ''' <summary>Prints on strPrinter: the job goes to a PDF named after the printer in the temp folder.</summary>
        Public Function Print(ByVal strPrinter As String) As String
            Print = Path.Combine(Path.GetTempPath, strPrinter & ".pdf")
            Call New PdfExport().Export(Me, Print)
            Console.WriteLine("Printed on " & strPrinter & ": " & Print)
        End Function
    End Class

    ''' <summary>One text on a page, in points from the top left; right-aligned in Width when Width is above 0.</summary>
    Public Class ReportText
        Public Text As String
        Public X, Y, Size, Width As Single

        ''' <summary>The text's width: half-width characters take half of the size, the others all of it.</summary>
        Public Function TextWidth() As Single
            Return Text.Sum(Function(c) If(c < ChrW(&H7F) OrElse (c >= ChrW(&HFF61) AndAlso c <= ChrW(&HFF9F)), 0.5F, 1.0F)) * Size
        End Function

        Public Function Left() As Single
            Return If(Width > 0, X + Width - TextWidth(), X)
        End Function
    End Class

    Public Class ReportPage
        Public ReadOnly Texts As New List(Of ReportText)

        Public Sub DrawText(ByVal strText As String, ByVal x As Single, ByVal y As Single, ByVal size As Single, Optional ByVal width As Single = 0)
            Texts.Add(New ReportText With {.Text = If(strText, ""), .X = x, .Y = y, .Size = size, .Width = width})
        End Sub
    End Class

    ''' <summary>Shows the pages of Report one below the other.</summary>
    Public Class ReportViewer
        Inherits ScrollableControl

        Private mReport As ActiveReport

        Public Sub New()
            Me.AutoScroll = True
            Me.BackColor = Color.Gray
            Me.DoubleBuffered = True
        End Sub

        Public Property Report As ActiveReport
            Get
                Return mReport
            End Get
            Set(ByVal value As ActiveReport)
                mReport = value
                Me.AutoScrollMinSize = New Size(ActiveReport.PageWidth + 20, (ActiveReport.PageHeight + 10) * value.Pages.Count + 10)
                Me.Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mReport Is Nothing Then Return
            e.Graphics.TranslateTransform(Me.AutoScrollPosition.X + 10, Me.AutoScrollPosition.Y + 10)
            For Each objPage As ReportPage In mReport.Pages
                e.Graphics.FillRectangle(Brushes.White, 0, 0, ActiveReport.PageWidth, ActiveReport.PageHeight)
                For Each objText As ReportText In objPage.Texts
                    Using fnt As New Font(Me.Font.FontFamily, objText.Size, GraphicsUnit.Pixel)
                        e.Graphics.DrawString(objText.Text, fnt, Brushes.Black, objText.Left, objText.Y)
                    End Using
                Next
                e.Graphics.TranslateTransform(0, ActiveReport.PageHeight + 10)
            Next
        End Sub
    End Class

    ''' <summary>Writes the pages as a PDF file, the text in the standard Japanese font HeiseiKakuGo-W5.</summary>
    Public Class PdfExport
        Public Sub Export(ByVal objReport As ActiveReport, ByVal strFile As String)
            Dim strObj As New List(Of String) From {
                "<< /Type /Catalog /Pages 2 0 R >>", "",
                "<< /Type /Font /Subtype /Type0 /BaseFont /HeiseiKakuGo-W5 /Encoding /UniJIS-UCS2-HW-H /DescendantFonts [4 0 R] >>",
                "<< /Type /Font /Subtype /CIDFontType0 /BaseFont /HeiseiKakuGo-W5 /CIDSystemInfo << /Registry (Adobe) /Ordering (Japan1) /Supplement 2 >>" &
                " /FontDescriptor 5 0 R /DW 1000 /W [231 389 500 631 631 500] >>",
                "<< /Type /FontDescriptor /FontName /HeiseiKakuGo-W5 /Flags 4 /FontBBox [-92 -250 1010 922] /ItalicAngle 0 /Ascent 880" &
                " /Descent -120 /CapHeight 740 /StemV 80 >>"}
            Dim strKids As New List(Of String)
            For Each objPage As ReportPage In objReport.Pages
                Dim sbContent As New StringBuilder
                For Each objText As ReportText In objPage.Texts
                    sbContent.AppendFormat(Globalization.CultureInfo.InvariantCulture, "BT /F1 {0} Tf 1 0 0 1 {1:0.##} {2:0.##} Tm <{3}> Tj ET" & vbLf,
                        objText.Size, objText.Left, ActiveReport.PageHeight - objText.Y - objText.Size, BitConverter.ToString(Encoding.BigEndianUnicode.GetBytes(objText.Text)).Replace("-", ""))
                Next
                strObj.Add("<< /Length " & sbContent.Length & " >>" & vbLf & "stream" & vbLf & sbContent.ToString & "endstream")
                strObj.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & ActiveReport.PageWidth & " " & ActiveReport.PageHeight & "]" &
                           " /Resources << /Font << /F1 3 0 R >> >> /Contents " & (strObj.Count) & " 0 R >>")
                strKids.Add(strObj.Count & " 0 R")
            Next
            strObj(1) = "<< /Type /Pages /Kids [" & String.Join(" ", strKids) & "] /Count " & strKids.Count & " >>"
            Dim sbPdf As New StringBuilder("%PDF-1.4" & vbLf)
            Dim intOffset As New List(Of Integer)
            For intI As Integer = 0 To strObj.Count - 1
                intOffset.Add(sbPdf.Length)
                sbPdf.Append(intI + 1 & " 0 obj" & vbLf & strObj(intI) & vbLf & "endobj" & vbLf)
            Next
            Dim intXref As Integer = sbPdf.Length
            sbPdf.Append("xref" & vbLf & "0 " & strObj.Count + 1 & vbLf & "0000000000 65535 f " & vbLf)
            For Each intPos As Integer In intOffset
                sbPdf.Append(intPos.ToString("0000000000") & " 00000 n " & vbLf)
            Next
            sbPdf.Append("trailer" & vbLf & "<< /Size " & strObj.Count + 1 & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & intXref & vbLf & "%%EOF" & vbLf)
            File.WriteAllText(strFile, sbPdf.ToString, Encoding.ASCII)
        End Sub
    End Class

End Namespace
