' Stand-in for Microsoft.VisualBasic.PowerPacks.Printing.PrintForm (the Visual Basic Power Packs
' are not to be had here). Print draws the form, with its child controls, into a bitmap and prints
' that through System.Drawing.Printing.PrintDocument on PrinterSettings.

Namespace Microsoft.VisualBasic.PowerPacks.Printing

    Public Class PrintForm
        Inherits Component

        Public Enum PrintOption
            ClientAreaOnly
            FullWindow
        End Enum

        Private settings As New PrinterSettings

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property DocumentName() As String = "document"
        Public Property Form() As Form
        Public Property PrintAction() As PrintAction = PrintAction.PrintToPrinter
        Public Property PrintFileName() As String

        ' The designers assign Nothing when their resources hold no settings; the last usable
        ' settings are kept then.
        Public Property PrinterSettings() As PrinterSettings
            Get
                Return settings
            End Get
            Set(ByVal value As PrinterSettings)
                If value IsNot Nothing Then settings = value
            End Set
        End Property

        Public Sub Print(ByVal printForm As Form, ByVal printFlags As PrintOption)
            Dim origin As Point = Point.Empty
            Dim size As Size = printForm.ClientSize
            ' The frame is what Size adds to ClientSize, the same border on three sides and the
            ' caption above; without a window manager (Xvfb) PointToScreen shows no frame.
            If printFlags = PrintOption.FullWindow Then
                Dim border As Integer = (printForm.Width - printForm.ClientSize.Width) \ 2
                origin = New Point(border, printForm.Height - printForm.ClientSize.Height - border)
                size = printForm.Size
            End If
            Using image As New Bitmap(Math.Max(size.Width, 1), Math.Max(size.Height, 1))
                Using g As Graphics = Graphics.FromImage(image)
                    g.Clear(SystemColors.ActiveCaption)
                    g.DrawString(printForm.Text, SystemFonts.CaptionFont, SystemBrushes.ActiveCaptionText, 4, 4)
                    DrawControl(printForm, g, origin)
                End Using
                Using doc As New PrintDocument
                    doc.DocumentName = DocumentName
                    doc.PrinterSettings = settings
                    doc.DefaultPageSettings.Landscape = settings.DefaultPageSettings.Landscape
                    AddHandler doc.PrintPage, Sub(sender As Object, e As PrintPageEventArgs)
                                                  Dim scale As Single = Math.Min(1.0F, Math.Min(e.MarginBounds.Width / CSng(image.Width), e.MarginBounds.Height / CSng(image.Height)))
                                                  e.Graphics.DrawImage(image, e.MarginBounds.Left, e.MarginBounds.Top, image.Width * scale, image.Height * scale)
                                              End Sub
                    doc.Print()
                End Using
            End Using
        End Sub

        ' DrawToBitmap paints a control without its children, so each visible child is drawn over
        ' its parent, bottom of the z-order first.
        Private Shared Sub DrawControl(ByVal c As Control, ByVal g As Graphics, ByVal offset As Point)
            If c.Width > 0 AndAlso c.Height > 0 Then
                Using part As New Bitmap(c.Width, c.Height)
                    c.DrawToBitmap(part, New Rectangle(Point.Empty, c.Size))
                    If TypeOf c Is Form Then
                        g.DrawImage(part, New Rectangle(offset, c.ClientSize), New Rectangle(Point.Empty, c.ClientSize), GraphicsUnit.Pixel)
                    Else
                        g.DrawImage(part, offset)
                    End If
                End Using
            End If
            For i As Integer = c.Controls.Count - 1 To 0 Step -1
                Dim child As Control = c.Controls(i)
                If child.Visible Then DrawControl(child, g, offset + New Size(child.Location))
            Next
        End Sub

    End Class

End Namespace
