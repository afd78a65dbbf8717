' Working replacement for PowerPacks' PrintForm component, which is not to be had here. It takes
' the form's client area as a bitmap and prints that page through System.Drawing.Printing.PrintDocument.

Imports System.ComponentModel
Imports System.Drawing.Printing

Namespace Microsoft.VisualBasic.PowerPacks.Printing

    Public Class PrintForm
        Inherits Component

        Public Enum PrintOption
            ClientAreaOnly
        End Enum

        Public Property DocumentName As String = "document"
        Public Property Form As Form
        Public Property PrintAction As PrintAction = PrintAction.PrintToPrinter
        Public Property PrinterSettings As PrinterSettings
        Public Property PrintFileName As String

        Public Sub New(ByVal Container As IContainer)
            Container.Add(Me)
        End Sub

        ''' <summary>
        ''' Prints the client area of TheForm as one page, scaled to fit the page's margins.
        ''' </summary>
        Public Sub Print(ByVal TheForm As Form, ByVal PrintFormOption As PrintOption)
            Dim Page As New Bitmap(TheForm.ClientSize.Width, TheForm.ClientSize.Height)
            Dim Document As New PrintDocument

            ' The client area is taken from the screen once the windows closed over it (the print
            ' dialog) are gone and the form has repainted itself with all its controls.
            Application.DoEvents()
            TheForm.Refresh()
            Using Capture As Graphics = Graphics.FromImage(Page)
                Capture.CopyFromScreen(TheForm.PointToScreen(Point.Empty), Point.Empty, Page.Size)
            End Using

            Document.DocumentName = DocumentName
            If PrinterSettings IsNot Nothing Then
                Document.PrinterSettings = PrinterSettings
                Document.DefaultPageSettings = PrinterSettings.DefaultPageSettings
            End If
            If PrintAction = PrintAction.PrintToFile Then
                Document.PrinterSettings.PrintToFile = True
                Document.PrinterSettings.PrintFileName = PrintFileName
            End If
            AddHandler Document.PrintPage, _
                Sub(sender As Object, e As PrintPageEventArgs)
                    Dim Area As Rectangle = e.MarginBounds
                    Dim Scale As Double = Math.Min(1, Math.Min(Area.Width / Page.Width, Area.Height / Page.Height))

                    e.Graphics.DrawImage(Page, Area.Left, Area.Top, CInt(Page.Width * Scale), CInt(Page.Height * Scale))
                    e.HasMorePages = False
                End Sub

            Document.Print()
            Document.Dispose()
            Page.Dispose()
        End Sub

    End Class

End Namespace
