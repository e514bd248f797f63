' Stand-in for the print preview dialog off Windows. Mono's PrintPreviewControl builds its pages
' while it paints, so a dialog opened by the printing (PrintDocument1_BeginPrint opens the printer
' dialog from the second print on) paints it again and the preview breaks. This one builds the
' pages once, before it shows them, a landscape page on a sheet turned to its width (Mono's own
' preview images stay upright); its print button sends the document on to the printer.
Imports System.Drawing
Imports System.Drawing.Printing

Namespace Global.System.Windows.Forms

    Public Class PrintPreviewDialog
        Inherits Form

        Public Property Document As PrintDocument
        Private ReadOnly Pages As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.Gray}

        Public Sub New()
            Dim print As New Button With {.Text = "طباعة", .Dock = DockStyle.Top}
            Dim close As New Button With {.Text = "إغلاق", .Dock = DockStyle.Top, .DialogResult = DialogResult.Cancel}
            AddHandler print.Click, Sub() Document.Print()
            Controls.Add(Pages)
            Controls.Add(close)
            Controls.Add(print)
            CancelButton = close
            Size = New Size(900, 700)
            StartPosition = FormStartPosition.CenterScreen
        End Sub

        Public Shadows Function ShowDialog() As DialogResult
            Dim printing As PrintController = Document.PrintController
            Dim preview As New Sheets
            Document.PrintController = preview
            Try
                Document.Print()
            Finally
                Document.PrintController = printing
            End Try
            Pages.Controls.Clear()
            For Each page As Image In preview.Images
                Pages.Controls.Add(New PictureBox With {.Image = page, .Size = New Size(page.Width \ 2, page.Height \ 2), .SizeMode = PictureBoxSizeMode.Zoom, .BackColor = Color.White})
            Next
            Return MyBase.ShowDialog()
        End Function

        ' Draws each page on an image of the paper, as wide as the paper is tall when the page is landscape.
        Private Class Sheets
            Inherits PrintController

            Public ReadOnly Images As New List(Of Image)

            Public Overrides Function OnStartPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs) As Graphics
                Dim paper As PaperSize = e.PageSettings.PaperSize
                Dim sheet As New Bitmap(If(e.PageSettings.Landscape, paper.Height, paper.Width), If(e.PageSettings.Landscape, paper.Width, paper.Height))
                Images.Add(sheet)
                Dim drawing As Graphics = Graphics.FromImage(sheet)
                drawing.Clear(Color.White)
                Return drawing
            End Function

            Public Overrides Sub OnEndPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs)
                e.Graphics.Dispose()
            End Sub
        End Class
    End Class
End Namespace
