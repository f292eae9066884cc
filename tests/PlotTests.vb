Imports System.Drawing.Printing

''' <summary>Jobs 6 to 8 and 10 to 13: the plot on screen, its display and rotation, print and preview.</summary>
Public Class PlotTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Run(AddressOf Quit)
    End Sub

    ''' <summary>
    ''' DrawToBitmap makes the panel repaint into a bitmap, so the current plot can be compared
    ''' pixel by pixel.
    ''' </summary>
    Private Shared Function Plot(ByVal Main As frmMain) As Bitmap
        Dim Pattern = Find(Of Panel)(Main, "pnlPattern")
        Dim Picture As New Bitmap(Pattern.Width, Pattern.Height)
        Pattern.DrawToBitmap(Picture, New Rectangle(0, 0, Pattern.Width, Pattern.Height))
        Return Picture
    End Function

    Private Shared Function Colours(ByVal Picture As Bitmap) As HashSet(Of Integer)
        Dim Found As New HashSet(Of Integer)()
        ' Only every second column is sampled, which halves the GetPixel calls; a colour drawn
        ' only in odd columns would be missed.
        For x = 0 To Picture.Width - 1 Step 2
            For y = 0 To Picture.Height - 1
                Found.Add(Picture.GetPixel(x, y).ToArgb())
            Next
        Next
        Return Found
    End Function

    ''' <summary>
    ''' Compares A's area only, so B must be at least as large; every caller passes two pictures of
    ''' the same panel or page.
    ''' </summary>
    Private Shared Function Same(ByVal A As Bitmap, ByVal B As Bitmap) As Boolean
        For x = 0 To A.Width - 1
            For y = 0 To A.Height - 1
                If A.GetPixel(x, y) <> B.GetPixel(x, y) Then Return False
            Next
        Next
        Return True
    End Function

    ''' <summary>The azimuth page as GraphicsRoutines.PrintAzimuth draws it, on a letter page.</summary>
    Private Shared Function AzimuthPage() As Bitmap
        ' Print coordinates are hundredths of an inch, so 850 by 1100 is a letter page, and the
        ' margin bounds leave one inch on each side.
        Dim Page As New Bitmap(850, 1100)
        Using g = Graphics.FromImage(Page)
            g.Clear(Color.White)
            g.PageUnit = GraphicsUnit.Display
            GraphicsRoutines.PrintAzimuth(New PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), New PageSettings()), 0, False)
        End Using
        Return Page
    End Function

    ''' <summary>
    ''' The pages that File > Print (OK in its dialog), or Print Preview, sends through PrintDocument1:
    ''' one each, True where the page went to the preview.
    ''' </summary>
    Private Shared Function Pages(ByVal Main As frmMain, ByVal Preview As Boolean) As List(Of Boolean)
        Dim Sent As New List(Of Boolean)()
        ' The controller's IsPreview tells preview pages from pages sent to the printer.
        Dim Record As PrintPageEventHandler = Sub(s, e) Sent.Add(CType(s, PrintDocument).PrintController.IsPreview)
        AddHandler Main.PrintDocument1.PrintPage, Record
        If Preview Then
            OnDialog = Sub(d)
                           Assert.Same(Main.PrintPreviewDialog1, d)
                           Dim Until = Now.AddSeconds(10)
                           ' Preview pages are produced while the preview dialog is open, so it
                           ' stays open until two pages arrive or 10 seconds pass.
                           While Sent.Count < 2 And Now < Until
                               Pump()
                           End While
                           d.Close()
                       End Sub
            Main.PrintPreviewToolStripMenuItem.PerformClick()
        Else
            ' This presses OK in the print dialog, so the pages go to the printer.
            OnDialog = Sub(d) Click(d, "OK")
            Main.MnuPrint_Click(Nothing, EventArgs.Empty)
        End If
        ' Removed so that a later call to Pages does not record each page twice.
        RemoveHandler Main.PrintDocument1.PrintPage, Record
        Return Sent
    End Function

    <Fact>
    Public Sub ThePlotShowsHAndVAndTheDisplayChoicesRedrawIt()
        Run(Sub()
                Dim Main = Choose("DCRM", "88.1 MHz", "Side Pole", Nothing, "FM0001-P0412045")
                Dim HV = Plot(Main)
                Dim HVColours = Colours(HV)
                ' All three plot colours appear in the H and V view; SeaGreen appears only after
                ' Composite is chosen.
                Assert.Subset(HVColours, New HashSet(Of Integer) From {Color.Blue.ToArgb(), Color.Red.ToArgb(), Color.Lime.ToArgb()})
                Assert.DoesNotContain(Color.SeaGreen.ToArgb(), HVColours)
                Main.rbLogMagnitude.Checked = True
                Pump()
                ' Log magnitude must change the picture, and Pump lets the panel repaint before it
                ' is captured.
                Assert.False(Same(HV, Plot(Main)))
                Main.rbComposite.Checked = True
                Pump()
                Dim Composite = Colours(Plot(Main))
                Assert.Contains(Color.SeaGreen.ToArgb(), Composite)
                Assert.DoesNotContain(Color.Blue.ToArgb(), Composite)
                Assert.DoesNotContain(Color.Red.ToArgb(), Composite)
            End Sub)
    End Sub

    <Fact>
    Public Sub RotationKeepsBoxAndSliderInStepAndTurnsThePlot()
        Run(Sub()
                Dim Main = Choose("DCRM", "88.1 MHz", "Side Pole", Nothing, "FM0001-P0412045")
                Dim Unturned = Plot(Main)
                Main.cbEnableRotation.Checked = True
                Assert.True(Main.numRotationAngle.Enabled And Main.tbRotation.Enabled)
                Main.numRotationAngle.Value = 90
                Pump()
                ' The slider moves in steps of 10°: 90 gives 9, and −94 below gives −9.
                Assert.Equal(9, Main.tbRotation.Value)
                ' The shown angle is 45° plus the rotation: 45 + 90 = 135, and 45 − 94 = −49,
                ' which wraps to 311.
                Assert.Equal("135 deg.", Main.txtAngle.Text)
                Assert.False(Same(Unturned, Plot(Main)))
                Main.numRotationAngle.Value = -94
                Assert.Equal(-9, Main.tbRotation.Value)
                Assert.Equal("311 deg.", Main.txtAngle.Text)
                Main.cbEnableRotation.Checked = False
                Pump()
                Assert.Equal("45 deg.", Main.txtAngle.Text)
                ' Turning rotation off restores 45° and a plot identical, pixel for pixel, to the
                ' one before.
                Assert.True(Same(Unturned, Plot(Main)))
            End Sub)
    End Sub

    <Fact>
    Public Sub DrawAzimFillsTheSquareBelowYOffsetAndMovesYOffsetUnderIt()
        Run(Sub()
                Choose("DCRM", "88.1 MHz", "Side Pole", Nothing, "FM0001-P0412045")
                Using Picture As New Bitmap(800, 1000), g = Graphics.FromImage(Picture)
                    Dim YOffset As Single = 100
                    ' The square's side is the smaller of the width and the height left below
                    ' YOffset. Here min(400, 1000 − 100) = 400, so YOffset becomes 100 + 400 =
                    ' 500.
                    GraphicsRoutines.DrawAzim(New Rectangle(0, 0, 400, 1000), g, 0, False, YOffset)
                    Assert.Equal(500, YOffset)
                    ' Here min(800, 600 − 500) = 100, so YOffset becomes 500 + 100 = 600.
                    GraphicsRoutines.DrawAzim(New Rectangle(0, 0, 800, 600), g, 0, False, YOffset)
                    Assert.Equal(600, YOffset)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub PrintAfterAPreviewSendsTwoPagesToThePrinterOrFourWithComposite()
        Run(Sub()
                Dim Main = Choose("DCRM", "107.9 MHz", "Leg Mount", "24 in", "FM0003-L0012000")
                ' Run once only to put a preview first; the print that follows must still send its
                ' pages to the printer.
                Pages(Main, True)
                Assert.Equal({False, False}, Pages(Main, False))
                Assert.Equal("PDF", Main.PrintDocument1.PrinterSettings.PrinterName)
                Main.rbComposite.Checked = True
                ' Composite doubles the pages, from two to four. Shown stays empty, so no message
                ' box interrupts either print.
                Assert.Equal({False, False, False, False}, Pages(Main, False))
                Assert.Empty(Shown)
            End Sub)
    End Sub

    <Fact>
    Public Sub PrintPreviewAfterAPrintShowsThePagesAndPrintsNone()
        Run(Sub()
                Dim Main = Choose("DCRM", "88.1 MHz", "Side Pole", Nothing, "FM0002-P0418090")
                Pages(Main, False)
                ' After a real print, a preview must still produce only preview pages.
                Assert.Equal({True, True}, Pages(Main, True))
            End Sub)
    End Sub

    <Fact>
    Public Sub WithoutAPatternPrintPreviewAndExportAskForOne()
        Run(Sub()
                Dim Main = Start()
                Main.MnuPrint_Click(Nothing, EventArgs.Empty)
                Main.PrintPreviewToolStripMenuItem.PerformClick()
                Main.MnuExport_Click(Nothing, EventArgs.Empty)
                ' Each of the three commands refuses in the same way when no pattern is selected.
                Assert.Equal(Enumerable.Repeat("Please select patterns first.", 3), Shown)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheRightPasscodeSuppressesTheRemarksFromThenOn()
        Run(Sub()
                ' Named as frmMain names it, so that Mono's registry gives both the same key.
                Dim SavedState = "SOFTWARE\\Northwind\\FM Pattern Viewer\\SavedState"
                ' False makes the delete quiet when the value is absent, so the test always starts
                ' with remarks unsuppressed.
                Microsoft.Win32.Registry.CurrentUser.CreateSubKey(SavedState).DeleteValue("SPM", False)
                Try
                    Dim Main = Choose("DCRM", "88.1 MHz", "Side Pole", Nothing, "FM0001-P0412045")
                    Dim Suppress = Main.SupressPrintoutWarningToolStripMenuItem
                    Dim Passcode = "wrong"
                    OnDialog = Sub(d)
                                   ' The passcode dialog has exactly one text box; Single fails
                                   ' the test if that changes.
                                   AllControls(d).OfType(Of TextBox)().Single().Text = Passcode
                                   Click(d, "OK")
                               End Sub
                    Suppress.PerformClick()
                    Assert.Equal({"Incorrect passcode"}, Shown)
                    ' A wrong passcode shows a message box and leaves the item unchecked.
                    Assert.False(Suppress.Checked)
                    Dim WithRemarks = AzimuthPage()
                    Passcode = "FMSales"
                    Suppress.PerformClick()
                    Assert.True(Suppress.Checked)
                    ' Suppressing the remarks must change the printed azimuth page.
                    Assert.False(Same(WithRemarks, AzimuthPage()))
                    Quit()
                    ' Quit and Start reuse the default instance. With OnDialog now Nothing, any
                    ' passcode dialog would be closed unanswered, so the checked state has to come
                    ' back from the registry.
                    Main = Start()
                    OnDialog = Nothing
                    Assert.Equal("Supress Printout Remarks", Main.SupressPrintoutWarningToolStripMenuItem.Text)
                    Main.SupressPrintoutWarningToolStripMenuItem.PerformClick()
                    Assert.True(Main.SupressPrintoutWarningToolStripMenuItem.Checked)
                    ' The only message is the earlier "Incorrect passcode"; after the restart, no
                    ' box is shown.
                    Assert.Single(Shown)
                Finally
                    Microsoft.Win32.Registry.CurrentUser.CreateSubKey(SavedState).DeleteValue("SPM", False)
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub CallLettersAreUpperCasedAndTheCustomerRowsJoinTheHeader()
        Run(Sub()
                Dim Main = Choose("DCRM", "88.1 MHz", "Side Pole", Nothing, "FM0001-P0412045")
                Dim Plain = AzimuthPage()
                Main.ActiveControl = Main.TxtCall
                Main.TxtCall.Text = "wxyz"
                ' Moving focus off TxtCall is what upper-cases its text, which is why the change
                ' is checked only after this line.
                Main.ActiveControl = Main.TxtLoc
                Assert.Equal("WXYZ", Main.TxtCall.Text)
                Dim WithCall = AzimuthPage()
                Main.TxtLoc.Text = "Springfield"
                Main.TxtCustomer.Text = "Acme Radio"
                Dim WithAll = AzimuthPage()
                Assert.False(Same(Plain, WithCall))
                ' Each header field the user fills in must change the printed page: the call
                ' letters first, then the location and customer.
                Assert.False(Same(WithCall, WithAll))
            End Sub)
    End Sub
End Class
