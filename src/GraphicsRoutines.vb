' Draws antenna azimuth patterns on a Graphics surface and lays out two printed pages: a plot page
' and a tabulation page. DrawAzim turns the H and V pattern arrays into a polar plot, with
' PlotRadius scaling each value to a distance and PolarPoint placing it at an angle. PrintHeader
' returns the Y where a page body starts. PrintTitle, PrintLine, PrintColumns and DrawAzim then
' take that running Y by reference, draw at it and move it down, so the order of the calls sets
' the page layout. Text and plot choices come from controls on frmMain, and the module fields hold
' the shared scale, mount flag and colours.
Imports System.Drawing
Imports System.Math

Module GraphicsRoutines

    ''' <summary>
    ''' Chooses which mount description PrintAzimuth prints: pole diameter when True, tower size
    ''' when False.
    ''' </summary>
    Public IsaPoleMount As Boolean
    ''' <summary>
    ''' Highest azimuth index: the pattern arrays and point arrays run from 0 to 360 inclusive, so
    ''' index 360 points the same way as index 0.
    ''' </summary>
    Public Const AzimArrayNum As Integer = 360
    ''' <summary>
    ''' Top of the plot scale: used directly in field mode and as 20·log10 of it in log mode, so a
    ''' value of zero would make the log scale infinite.
    ''' </summary>
    Public MaxRF As Double
    Dim LightLineColor As Color = Color.LightGray
    Dim DarkLineColor As Color = Color.Black
    ''' <summary>
    ''' Public pen colours for the traces; DrawAzim reads them each time it draws.
    ''' </summary>
    Public HPattColor As Color = Color.Blue
    Public VPattColor As Color = Color.Red
    Public CompositeColor As Color = Color.SeaGreen
    Dim RMSColor As Color = Color.Lime

    ''' <summary>
    ''' Draws the azimuth plot as a square, as large as the bounds allow below YOffset and centred
    ''' across them, then moves YOffset to just below it. 0 degrees is at the top and angles run
    ''' clockwise; the point of angle a is drawn at a + Rotation. frmMain's Relative Field / Log
    ''' Magnitude choice picks the array column, as PlotStyles numbers them. Only the size of Bounds
    ''' is used, because a printed page draws from its margin origin.
    ''' </summary>
    Public Sub DrawAzim(ByVal Bounds As Rectangle, ByVal g As Graphics, ByVal Rotation As Integer, ByVal Composite As Boolean, ByRef YOffset As Single)
        Const LogRange As Double = 40      ' dB from the floor at the centre to the outer circle
        ' The rings split the radius evenly, so in log mode each ring is 10 dB (40 / 4), and in
        ' field mode each is a quarter of Top.
        Const Rings As Integer = 4
        Dim Style As PlotStyles
        Dim Top As Double
        Dim Floor As Double
        Dim LabelFont As New Font("Arial", 8, FontStyle.Regular)
        Dim Margin As Single
        Dim Size As Single
        Dim Radius As Single
        Dim Centre As PointF
        Dim i As Integer

        ' With MaxRF = 1, field mode runs from 0 to 1 and log mode runs from −40 dB at the centre
        ' to 0 dB at the outer circle.
        If frmMain.rbRelativeField.Checked Then
            Style = PlotStyles.RelativeField
            Top = MaxRF
        Else
            Style = PlotStyles.LogMagnitude
            Top = 20 * Log10(MaxRF)
        End If
        Floor = Top - LogRange

        ' The angle labels sit outside the outer circle, in a margin two text lines wide.
        Margin = 2 * g.MeasureString("360", LabelFont).Height
        ' Example: a width of 650 with 900 left below YOffset gives a 650 square centred at x 325.
        Size = Min(Bounds.Width, Bounds.Height - YOffset)
        ' Max keeps the radius at least 1 so the rings never get a zero or negative size when
        ' little height is left.
        Radius = Max(Size / 2 - Margin, 1)
        Centre = New PointF(Bounds.Width / 2.0F, YOffset + Size / 2)

        ' Grid circles, the outer one dark
        Dim LightPen As New Pen(LightLineColor)
        Dim DarkPen As New Pen(DarkLineColor)
        For i = 1 To Rings
            g.DrawEllipse(If(i = Rings, DarkPen, LightPen), Centre.X - Radius * i / Rings, Centre.Y - Radius * i / Rings, 2 * Radius * i / Rings, 2 * Radius * i / Rings)
        Next i

        ' Radials every 10 degrees, the axes dark, with a label every 30 degrees
        Dim strF As New StringFormat()
        strF.Alignment = StringAlignment.Center
        strF.LineAlignment = StringAlignment.Center
        ' Radials and labels are not shifted by Rotation; only the traces turn. Labels at 0, 30 …
        ' 330 are centred midway across the margin, at Radius + Margin/2.
        For i = 0 To 350 Step 10
            g.DrawLine(If(i Mod 90 = 0, DarkPen, LightPen), Centre, PolarPoint(Centre, Radius, i))
            If i Mod 30 = 0 Then
                g.DrawString(i.ToString, LabelFont, Brushes.Black, PolarPoint(Centre, Radius + Margin / 2, i), strF)
            End If
        Next i
        ' Disposed only after the last label is drawn; none of these four objects is used below.
        LabelFont.Dispose()
        LightPen.Dispose()
        DarkPen.Dispose()
        strF.Dispose()

        ' The RMS field circle
        Dim RMSRadius As Single = PlotRadius(If(Style = PlotStyles.RelativeField, TargetHRMS, 20 * Log10(TargetHRMS)), Style, Top, Floor, Radius)
        Using RMSPen As New Pen(RMSColor, 2)
            g.DrawEllipse(RMSPen, Centre.X - RMSRadius, Centre.Y - RMSRadius, 2 * RMSRadius, 2 * RMSRadius)
        End Using

        ' The patterns: H and V, or the larger of the two at each angle
        Dim HPoints(AzimArrayNum) As PointF
        Dim VPoints(AzimArrayNum) As PointF
        ' Each of the 361 indices is placed at its own angle plus Rotation; with Rotation 30,
        ' index 0 is drawn at 30 degrees. The last point lies in the same direction as the first.
        For i = 0 To AzimArrayNum
            If Composite Then
                ' Because dB rises with field, Max picks the same polarisation in either column.
                ' Only HPoints is filled in composite mode.
                HPoints(i) = PolarPoint(Centre, PlotRadius(Max(HpolArray(i, Style), VpolArray(i, Style)), Style, Top, Floor, Radius), i + Rotation)
            Else
                HPoints(i) = PolarPoint(Centre, PlotRadius(HpolArray(i, Style), Style, Top, Floor, Radius), i + Rotation)
                VPoints(i) = PolarPoint(Centre, PlotRadius(VpolArray(i, Style), Style, Top, Floor, Radius), i + Rotation)
            End If
        Next i
        If Composite Then
            Using CompositePen As New Pen(CompositeColor, 2)
                g.DrawLines(CompositePen, HPoints)
            End Using
        Else
            Using VPen As New Pen(VPattColor, 2), HPen As New Pen(HPattColor, 2)
                ' V is drawn first so the H trace lies on top where the two overlap.
                g.DrawLines(VPen, VPoints)
                g.DrawLines(HPen, HPoints)
            End Using
        End If

        ' Moves past the whole square, label margin included.
        YOffset = YOffset + Size

    End Sub

    ''' <summary>
    ''' The distance from the centre for a value: relative field from 0 to Top, log magnitude from
    ''' Floor to Top. Values under the floor, minus infinity among them, stay at the centre.
    ''' </summary>
    Private Function PlotRadius(ByVal Value As Double, ByVal Style As PlotStyles, ByVal Top As Double, ByVal Floor As Double, ByVal Radius As Single) As Single
        ' Example: Top 0, Floor −40, value −10 dB gives Radius·30/40 = 0.75·Radius; −55 dB gives
        ' 0.
        If Style = PlotStyles.LogMagnitude Then
            Return CSng(Radius * Max(Value - Floor, 0) / (Top - Floor))
        End If
        ' Field mode is linear, so 0.5 with a Top of 1 lands halfway out, and a value above Top
        ' lands outside the outer circle.
        Return CSng(Radius * Value / Top)
    End Function

    ''' <summary>
    ''' The point at a distance from the centre in a compass direction: 0 degrees up, clockwise.
    ''' </summary>
    Private Function PolarPoint(ByVal Centre As PointF, ByVal Distance As Single, ByVal Degrees As Double) As PointF
        ' Sin gives x and Cos gives y. Y is subtracted because screen y grows downward, so 90
        ' degrees gives (Centre.X + Distance, Centre.Y).
        Return New PointF(CSng(Centre.X + Distance * Sin(Degrees * PI / 180)), CSng(Centre.Y - Distance * Cos(Degrees * PI / 180)))
    End Function

    ''' <summary>
    ''' Prints one row every 10 degrees from 0 to 360, which is 37 rows, under the header and two
    ''' heading rows. Array column 0 is printed under "Relative Field" and column 1 under "Log
    ''' Magnitude". Composite mode prints the larger of H and V at each angle; otherwise it prints
    ''' both polarisations in both columns.
    ''' </summary>
    Public Sub PrintTabulations(ByVal e As System.Drawing.Printing.PrintPageEventArgs, iRotation As Integer, Composite As Boolean)
        Dim FrontMatterYposition As Single
        FrontMatterYposition = PrintHeader(e, frmMain.TxtCall.Text, Freq2Ch(Val(frmMain.cbFreq.Text)), Trim(frmMain.TxtLoc.Text), Trim(frmMain.TxtCustomer.Text), Trim(frmMain.cbAntennaType.Text))
        PrintTitle(e, FrontMatterYposition, 14, True, "TABULATION OF AZIMUTH PATTERN")
        If Composite Then
            PrintColumns((New String() {"", "Relative Field,", "Log Magnitude,"}), e, FrontMatterYposition, True)
            PrintColumns((New String() {"Angle", "Composite",
                                        "Composite"}), e, FrontMatterYposition, True)
            Dim idxOriginalSheet As Integer
            Dim Shade As Boolean
            For i = 0 To AzimArrayNum Step 10
                ' / binds tighter than Mod, so this is (i / 10) Mod 2, which shades rows 0, 20, 40
                ' … for alternate banding.
                If i / 10 Mod 2 = 0 Then
                    Shade = True
                Else
                    Shade = False
                End If
                ' The printed angle is a direction on the plot, and DrawAzim draws index a at a +
                ' Rotation, so the data index is the angle minus the rotation. Example: rotation
                ' 30 at printed angle 0 gives −30, which wraps to index 330.
                idxOriginalSheet = i - iRotation
                If idxOriginalSheet > AzimArrayNum Then idxOriginalSheet = idxOriginalSheet - AzimArrayNum
                If idxOriginalSheet < 0 Then
                    idxOriginalSheet = idxOriginalSheet + AzimArrayNum
                End If
                PrintColumns((New String() {i.ToString,
                                       Max(HpolArray(idxOriginalSheet, 0), VpolArray(idxOriginalSheet, 0)).ToString("0.00"),
                                       Max(HpolArray(idxOriginalSheet, 1), VpolArray(idxOriginalSheet, 1)).ToString("0.00")}), e,
                                                                      FrontMatterYposition,
                                                           False, Shade)
            Next
        Else
            PrintColumns((New String() {"", "Relative Field,", "Log Magnitude,", "Relative Field,", "Log Magnitude,"}), e, FrontMatterYposition, True)
            PrintColumns((New String() {"Angle", "HPol",
                                        "HPol", "VPol", "VPol"}), e, FrontMatterYposition, True)
            Dim idxOriginalSheet As Integer
            Dim Shade As Boolean
            For i = 0 To AzimArrayNum Step 10
                If i / 10 Mod 2 = 0 Then
                    Shade = True
                Else
                    Shade = False
                End If
                idxOriginalSheet = i - iRotation
                If idxOriginalSheet > AzimArrayNum Then idxOriginalSheet = idxOriginalSheet - AzimArrayNum
                If idxOriginalSheet < 0 Then
                    idxOriginalSheet = idxOriginalSheet + AzimArrayNum
                End If
                PrintColumns((New String() {i.ToString,
                                       HpolArray(idxOriginalSheet, 0).ToString("0.00"),
                                       HpolArray(idxOriginalSheet, 1).ToString("0.00"),
                                       VpolArray(idxOriginalSheet, 0).ToString("0.00"),
                                       VpolArray(idxOriginalSheet, 1).ToString("0.00")}), e,
                                                                      FrontMatterYposition,
                                                           False, Shade)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Lays out the plot page from top to bottom: header, title, mount line, two rows of gain,
    ''' frequency and drawing values, the plot itself, then the remarks unless the menu option
    ''' suppresses them.
    ''' </summary>
    Public Sub PrintAzimuth(ByVal e As System.Drawing.Printing.PrintPageEventArgs, iRotationAngle As Integer, Composite As Boolean)
        Dim MidSectionYposition As Single
        Dim MountDescription As String
        MidSectionYposition = PrintHeader(e, frmMain.TxtCall.Text, Freq2Ch(Val(frmMain.cbFreq.Text)), Trim(frmMain.TxtLoc.Text), Trim(frmMain.TxtCustomer.Text), Trim(frmMain.cbAntennaType.Text))
        PrintTitle(e, MidSectionYposition, 14, True, "AZIMUTH PATTERN")
        ' The pole line lists diameter, then angle, then distance; the tower line lists tower
        ' size, then distance, then angle.
        If IsaPoleMount Then
            MountDescription = frmMain.cbMountStyle.Text + ", " + frmMain.txtPoleDiameter.Text + " " + frmMain.lblPoleDiameter.Text +
                ", " + frmMain.txtAngle.Text + " " + frmMain.lblAngle.Text + ", " + frmMain.txtDistance.Text + " " + frmMain.lblDistance.Text
        Else
            MountDescription = frmMain.cbMountStyle.Text + ", " + frmMain.cbTowerSize.Text + ", " +
                frmMain.txtDistance.Text + " " + frmMain.lblDistance.Text + ", " +
                frmMain.txtAngle.Text + " " + frmMain.lblAngle.Text
        End If
        PrintTitle(e, MidSectionYposition, 10, False, MountDescription)
        MidSectionYposition = MidSectionYposition + 10
        ' Each label call leaves Y unchanged and the value call beside it advances by 20, so a
        ' label and its value share a row. The calls at 198 and 202 use the default increment to
        ' end each row.
        PrintLine(e, MidSectionYposition, "Horizontal Polarization Gain:", 50, False, False)
        PrintLine(e, MidSectionYposition, Trim(frmMain.txtHGain.Text) + " " + Trim(frmMain.txtHGainDB.Text), 250, True, False)
        PrintLine(e, MidSectionYposition, "Frequency", 400, False, False)
        PrintLine(e, MidSectionYposition, Trim(frmMain.cbFreq.Text), 500, True)
        PrintLine(e, MidSectionYposition, "Vertical Polarization Gain:", 50, False, False)
        PrintLine(e, MidSectionYposition, Trim(frmMain.txtVGain.Text) + " " + Trim(frmMain.txtVGainDB.Text), 250, True, False)
        PrintLine(e, MidSectionYposition, "Drawing # ", 400, False, False)
        PrintLine(e, MidSectionYposition, Trim(frmMain.lbPatterns.Text), 500, True)

        MidSectionYposition = MidSectionYposition + 20

        ' DrawAzim adds the square's height to MidSectionYposition, so the remarks land below the
        ' plot.
        DrawAzim(e.MarginBounds, e.Graphics, iRotationAngle, Composite, MidSectionYposition)

        MidSectionYposition = MidSectionYposition + 10
        If frmMain.SupressPrintoutWarningToolStripMenuItem.Checked = False Then
            PrintLine(e, MidSectionYposition, "Remarks:", 0, True, False)
            PrintLine(e, MidSectionYposition, "Displayed patterns are typical.  Actual azimuth patterns will need to be measured using", 100, , True)
            PrintLine(e, MidSectionYposition, "the actual tower section and any additional structures in the aperture of the antenna.", 100, , True)
        End If

    End Sub

    ''' <summary>
    ''' Draws the logo at the top left and label and value rows down the right side, starting at y
    ''' 0, and returns the Y where the page body may begin.
    ''' </summary>
    Private Function PrintHeader(ByVal e As System.Drawing.Printing.PrintPageEventArgs, CallLetters As String, Channel As String, Location As String, Customer As String, AntennaType As String) As Single
        Dim Xoffset As Integer
        Dim DetailXoffset As Integer
        Dim YOffset As Single
        Dim strText As String
        Dim m As System.IO.Stream

        ' The stream is disposed only after the image, since Image.FromStream needs its stream for
        ' the image's lifetime.
        m = New System.IO.MemoryStream(My.Resources.LogoEMF)
        Using Logo As Image = Image.FromStream(m)
            e.Graphics.DrawImage(Logo, 0, 0, 295, 88)
        End Using
        m.Dispose()

        DetailXoffset = 500
        Xoffset = 400

        YOffset = 0
        PrintLine(e, YOffset, "Date", Xoffset, False, False)
        PrintLine(e, YOffset, Today.ToShortDateString, DetailXoffset, True, True)
        strText = Trim(frmMain.TxtCall.Text)

        ' The call, location and customer rows print only when not empty, so the header height
        ' varies.
        If strText <> "" Then
            PrintLine(e, YOffset, "Call Letters", Xoffset, False, False)
            PrintLine(e, YOffset, strText, DetailXoffset, True, True)
        End If
        PrintLine(e, YOffset, "Channel", Xoffset, False, False)
        PrintLine(e, YOffset, Freq2Ch(Val(frmMain.cbFreq.Text)), DetailXoffset, True, True)

        If Location <> "" Then
            PrintLine(e, YOffset, "Location", Xoffset, False, False)
            PrintLine(e, YOffset, Location, DetailXoffset, True, True)
        End If
        If Customer <> "" Then
            PrintLine(e, YOffset, "Customer", Xoffset, False, False)
            PrintLine(e, YOffset, Customer, DetailXoffset, True, True)
        End If
        PrintLine(e, YOffset, "Antenna Type", Xoffset, False, False)
        PrintLine(e, YOffset, AntennaType, DetailXoffset, True, True)
        ' The result is at least 110, so the body clears the 88-high logo even when fewer rows
        ' print. Three rows end at 60 and give 110; six rows end at 120 and give 130.
        PrintHeader = Max(YOffset, 100.0F) + 10

    End Function

    ''' <summary>
    ''' Centres the text across the margin width, wrapping it to that width, then moves YOffset
    ''' below it with a gap of half the font size. Example: a 22-high line at size 14 moves Y by 22
    ''' + 7 = 29, rounded by CInt.
    ''' </summary>
    Private Sub PrintTitle(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef YOffset As Single, ByVal FontSize As Integer,
                           ByVal Bold As Boolean, ByVal Text As String)
        Dim Xoffset As Single
        Dim strFont As Font
        Dim FontSt As FontStyle
        Dim SizeF As SizeF
        Dim XYPos As PointF

        If Bold Then
            FontSt = FontStyle.Bold
        Else
            FontSt = FontStyle.Regular
        End If
        strFont = New Font("Arial", FontSize, FontSt)
        SizeF = e.Graphics.MeasureString(Text, strFont, e.MarginBounds.Width)
        Xoffset = CSng((e.MarginBounds.Width / 2) - (SizeF.Width / 2))
        XYPos = New PointF(Xoffset, YOffset)
        e.Graphics.DrawString(Text, strFont, Brushes.Black, New RectangleF(XYPos, SizeF))
        strFont.Dispose()
        YOffset = YOffset + CInt(SizeF.Height + (FontSize / 2))
    End Sub

    ''' <summary>
    ''' Draws one 10-point line at (Xoffset, YOffset), moves YOffset by a fixed 20 when asked, and
    ''' returns the measured width.
    ''' </summary>
    Private Function PrintLine(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef YOffset As Single, ByVal Text As String,
                           Optional ByVal Xoffset As Integer = 0, Optional ByVal Bold As Boolean = False, Optional ByVal IncrementYOffset As Boolean = True) As Single
        Dim strFont As Font
        Dim Size As SizeF
        If Bold Then
            strFont = New Font("Arial", 10, FontStyle.Bold)
        Else
            strFont = New Font("Arial", 10, FontStyle.Regular)
        End If

        ' The width is measured on the untrimmed text, so it includes any surrounding spaces that
        ' the drawn, trimmed text lacks.
        Size = e.Graphics.MeasureString(Text, strFont)
        e.Graphics.DrawString(Text.Trim, strFont, Brushes.Black, Xoffset, YOffset)
        strFont.Dispose()
        If IncrementYOffset Then
            YOffset = YOffset + 20
        End If

        PrintLine = Size.Width
    End Function

    ''' <summary>
    ''' Select Case tries the ranges in order and the first match wins, so 473 falls in the first
    ''' case and gives 14. More examples: 479 gives 15, 180 gives 7.5 and so "7.5", and a value
    ''' outside every range leaves Channel at 0 and returns "0".
    ''' </summary>
    Function Freq2Ch(ByRef Freq As Double) As String
        Dim Channel As Double
        Select Case Freq
            Case 473 To 959
                Channel = 14 + (Freq - 473) / 6

            Case 177 To 473
                Channel = 7 + ((Freq - 177) / 6)

            ' Example: 88.1 gives 201, 98.1 gives 10.2/0.2 + 200 = 251, and 107.9 gives 300.
            Case 88.1 To 107.9
                Channel = (Freq - 87.9) / 0.2 + 200

            Case 82 To 88
                Channel = 6

            Case 76 To 82
                Channel = 5

            Case 47 To 59
                Channel = 2 + (Freq - 47) / 6
        End Select
        Freq2Ch = CStr(Channel)
    End Function

    ''' <summary>
    ''' Splits the margin width into equal columns and centres each string in its column. A shaded
    ''' row gets a 20-high band starting 2 above the text, and iYPos advances by 20.
    ''' </summary>
    Private Sub PrintColumns(ByVal strColumnText() As String, ByVal e As System.Drawing.Printing.PrintPageEventArgs,
                             ByRef iYPos As Single, Optional Bold As Boolean = False, Optional Shaded As Boolean = False)
        Dim strFont As Font
        Dim FontSt As FontStyle
        Dim ColumnSpacing As Integer
        Dim strF As StringFormat

        If Shaded Then
            e.Graphics.FillRectangle(Brushes.LightGray, 0, iYPos - 2, e.MarginBounds.Width, 20)
        End If
        ' The Double quotient is rounded into the Integer: a width of 650 over 3 columns is
        ' 216.67, which becomes 217.
        ColumnSpacing = e.MarginBounds.Width / strColumnText.Length
        ' NoClip lets text wider than its column spill over instead of being cut off.
        strF = New StringFormat(StringFormatFlags.NoClip)
        strF.Alignment = StringAlignment.Center
        FontSt = FontStyle.Regular
        If Bold Then FontSt = FontStyle.Bold
        strFont = New Font("Arial", 10, FontSt)

        For i = 0 To strColumnText.Length - 1
            e.Graphics.DrawString(strColumnText(i), strFont, Brushes.Black, New RectangleF(i * ColumnSpacing, iYPos, ColumnSpacing, e.Graphics.MeasureString(strColumnText(i), strFont).Height), strF)
        Next
        strFont.Dispose()
        strF.Dispose()
        iYPos = iYPos + 20

    End Sub
End Module
