Module basPrintForm

	''' <summary>
	''' Prints a picture of the whole form, as it is shown on screen with its controls and text, on
	''' one page of the default printer. The picture is copied from the screen, since DrawToBitmap
	''' paints only the form's background under Mono.
	''' </summary>
	Public Sub PrintForm(ByVal frm As Form)
		Dim bmpForm As New Bitmap(frm.Width, frm.Height)
		Dim docPrint As New Printing.PrintDocument

		frm.Refresh()
		Using g As Graphics = Graphics.FromImage(bmpForm)
			g.CopyFromScreen(frm.Location, Point.Empty, frm.Size)
		End Using

		' The picture is shrunk to the page's margins when it is larger, keeping its proportions.
		AddHandler docPrint.PrintPage, Sub(sender As Object, e As Printing.PrintPageEventArgs)
			Dim sngScale As Single = Math.Min(1.0!, Math.Min(e.MarginBounds.Width / bmpForm.Width, e.MarginBounds.Height / bmpForm.Height))
			e.Graphics.DrawImage(bmpForm, e.MarginBounds.Left, e.MarginBounds.Top, bmpForm.Width * sngScale, bmpForm.Height * sngScale)
		End Sub
		docPrint.Print()

		docPrint.Dispose()
		bmpForm.Dispose()
	End Sub

End Module
