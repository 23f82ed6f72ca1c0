' Stand-in for Microsoft.VisualBasic.PowerPacks.Printing.PrintForm, written from the program's own
' calls because the PowerPacks library is not to be had here. It prints the Form's client area as
' it is on the screen (Mono's DrawToBitmap leaves out the child controls), scaled down to fit
' within one-inch margins, to the printer or, with PrintAction.PrintToFile, as a PostScript page to
' the file PrintFileName. Mono lays out no page without an installed printer, so the file is
' written here rather than through a PrintDocument.
Imports System.ComponentModel
Imports System.Drawing.Printing

Namespace Microsoft.VisualBasic.PowerPacks.Printing

    Public Class PrintForm
        Inherits Component

        Private mPrinterSettings As New PrinterSettings()

        Public Property DocumentName As String = "document"
        Public Property Form As Form
        Public Property PrintAction As PrintAction = PrintAction.PrintToPrinter
        Public Property PrintFileName As String

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        ' Setting Nothing keeps the settings in use.
        Public Property PrinterSettings As PrinterSettings
            Get
                Return mPrinterSettings
            End Get
            Set(ByVal value As PrinterSettings)
                If value IsNot Nothing Then mPrinterSettings = value
            End Set
        End Property

        Public Sub Print()
            Dim screen As Rectangle = Form.RectangleToScreen(Form.ClientRectangle)
            Using image As New Bitmap(screen.Width, screen.Height), doc As New PrintDocument()
                Using g As Graphics = Graphics.FromImage(image)
                    g.CopyFromScreen(screen.Location, Point.Empty, screen.Size)
                End Using
                If PrintAction = PrintAction.PrintToFile Then
                    WritePostScript(image)
                    Exit Sub
                End If
                doc.DocumentName = DocumentName
                doc.PrinterSettings = mPrinterSettings
                doc.PrintController = New StandardPrintController()
                AddHandler doc.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        Dim area As Rectangle = e.MarginBounds
                        Dim scale As Single = Math.Min(1.0F, Math.Min(CSng(area.Width / image.Width), CSng(area.Height / image.Height)))
                        e.Graphics.DrawImage(image, area.X, area.Y, image.Width * scale, image.Height * scale)
                    End Sub
                doc.Print()
            End Using
        End Sub

        ' One US Letter page (612 x 792 points), the image drawn at 100 pixels to the inch.
        Private Sub WritePostScript(ByVal image As Bitmap)
            Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
            Dim w As Double = image.Width * 0.72, h As Double = image.Height * 0.72
            Dim k As Double = Math.Min(1.0, Math.Min(468 / w, 648 / h))
            w *= k
            h *= k
            Using out As New IO.StreamWriter(PrintFileName, False, Text.Encoding.ASCII)
                out.WriteLine("%!PS-Adobe-3.0")
                out.WriteLine("%%Title: " & DocumentName)
                out.WriteLine("%%Pages: 1")
                out.WriteLine("%%Page: 1 1")
                out.WriteLine(String.Format(inv, "72 {0:F2} translate {1:F2} {2:F2} scale", 720 - h, w, h))
                out.WriteLine(String.Format(inv, "/row {0} string def", image.Width * 3))
                out.WriteLine(String.Format(inv, "{0} {1} 8 [{0} 0 0 -{1} 0 {1}] {{currentfile row readhexstring pop}} false 3 colorimage", image.Width, image.Height))
                For y As Integer = 0 To image.Height - 1
                    Dim line As New Text.StringBuilder()
                    For x As Integer = 0 To image.Width - 1
                        Dim c As Color = image.GetPixel(x, y)
                        line.Append(c.R.ToString("X2")).Append(c.G.ToString("X2")).Append(c.B.ToString("X2"))
                    Next
                    out.WriteLine(line.ToString())
                Next
                out.WriteLine("showpage")
                out.WriteLine("%%EOF")
            End Using
        End Sub
    End Class

End Namespace

Namespace Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

    ' Nothing of this namespace is used; the type only lets the program's Imports of it resolve.
    Public NotInheritable Class NamespaceMarker
        Private Sub New()
        End Sub
    End Class

End Namespace
