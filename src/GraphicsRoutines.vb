Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Drawing.Drawing2D.Matrix
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Module GraphicsRoutines

    Public IsaPoleMount As Boolean
    Public Const AzimArrayNum As Integer = 360
    Public MaxRF As Double
    Dim LightLineColor As Color = Color.LightGray
    Dim DarkLineColor As Color = Color.Black
    Public HPattColor As Color = Color.Blue
    Public VPattColor As Color = Color.Red
    Public CompositeColor As Color = Color.SeaGreen
    Dim RMSColor As Color = Color.Lime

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
            ' Runs 0 to 360 inclusive in 10-degree steps, giving 37 rows, so 360 repeats the
            ' 0-degree direction.
            For i = 0 To AzimArrayNum Step 10
                ' Shades the 0, 20, 40... degree rows so alternate rows are grey.
                If i / 10 Mod 2 = 0 Then
                    Shade = True
                Else
                    Shade = False
                End If
                ' Maps a printed angle back to the unrotated data index. For example, with a
                ' rotation of 30, row 0 reads index 330.
                idxOriginalSheet = i - iRotation
                ' Only one correction is applied each way, so the rotation must stay within -360
                ' to 360. Index 360 is kept, so the arrays need entries 0 to 360.
                If idxOriginalSheet > AzimArrayNum Then idxOriginalSheet = idxOriginalSheet - AzimArrayNum
                If idxOriginalSheet < 0 Then
                    idxOriginalSheet = idxOriginalSheet + AzimArrayNum
                End If
                ' Field and dB columns each take the larger of H and V on their own. For example,
                ' 0.80 H and 0.95 V print 0.95.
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
            ' Same rotation mapping and shading as the composite table above.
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

    Public Sub PrintAzimuth(ByVal e As System.Drawing.Printing.PrintPageEventArgs, iRotationAngle As Integer, Composite As Boolean)
        Dim MidSectionYposition As Single
        Dim MountDescription As String
        MidSectionYposition = PrintHeader(e, frmMain.TxtCall.Text, Freq2Ch(Val(frmMain.cbFreq.Text)), Trim(frmMain.TxtLoc.Text), Trim(frmMain.TxtCustomer.Text), Trim(frmMain.cbAntennaType.Text))
        PrintTitle(e, MidSectionYposition, 14, True, "AZIMUTH PATTERN")
        ' Pole mounts list pole diameter and put angle before distance. Tower mounts list tower
        ' size and put distance first.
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
        ' Labels and values share a row because only the last call in each row advances the Y
        ' position.
        PrintLine(e, MidSectionYposition, "Horizontal Polarization Gain:", 50, False, False)
        PrintLine(e, MidSectionYposition, Trim(frmMain.txtHGain.Text) + " " + Trim(frmMain.txtHGainDB.Text), 250, True, False)
        PrintLine(e, MidSectionYposition, "Frequency", 400, False, False)
        PrintLine(e, MidSectionYposition, Trim(frmMain.cbFreq.Text), 500, True)
        PrintLine(e, MidSectionYposition, "Vertical Polarization Gain:", 50, False, False)
        PrintLine(e, MidSectionYposition, Trim(frmMain.txtVGain.Text) + " " + Trim(frmMain.txtVGainDB.Text), 250, True, False)
        PrintLine(e, MidSectionYposition, "Drawing # ", 400, False, False)
        PrintLine(e, MidSectionYposition, Trim(frmMain.lbPatterns.Text), 500, True)

        MidSectionYposition = MidSectionYposition + 20

        DrawAzim(e.MarginBounds, e.Graphics, iRotationAngle, Composite, MidSectionYposition)

        MidSectionYposition = MidSectionYposition + 10
        ' Remarks print only while the suppress option is unchecked.
        If frmMain.SupressPrintoutWarningToolStripMenuItem.Checked = False Then
            PrintLine(e, MidSectionYposition, "Remarks:", 0, True, False)
            PrintLine(e, MidSectionYposition, "Displayed patterns are typical.  Actual azimuth patterns will need to be measured using", 100, , True)
            PrintLine(e, MidSectionYposition, "the actual tower section and any additional structures in the aperture of the antenna.", 100, , True)
        End If

    End Sub

    ''' <summary>
    ''' Draws the logo and the label/value header. Returns the Y position where the page body
    ''' starts. Rows with an empty location or customer are left out.
    ''' </summary>
    Private Function PrintHeader(ByVal e As System.Drawing.Printing.PrintPageEventArgs, CallLetters As String, Channel As String, Location As String, Customer As String, AntennaType As String) As Single
        Dim Xoffset As Integer
        Dim DetailXoffset As Integer
        Dim YOffset As Single
        Dim strText As String
        Dim m As System.IO.Stream

        ' The logo is always drawn at the page origin, 295 by 88.
        m = New System.IO.MemoryStream(My.Resources.LogoEMF)
        e.Graphics.DrawImage(Image.FromStream(m), 0, 0, 295, 88)

        DetailXoffset = 500
        Xoffset = 400

        YOffset = 0
        PrintLine(e, YOffset, "Date", Xoffset, False, False)
        ' The date value advances the row. Its label, drawn just before, does not.
        PrintLine(e, YOffset, Today.ToShortDateString, DetailXoffset, True, True)
        strText = Trim(frmMain.TxtCall.Text)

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
        ' Keeps the body below the logo. Five header rows end at 100, giving 110. Seven rows give
        ' 150.
        PrintHeader = Max(YOffset, 100.0F) + 10

    End Function

    ''' <summary>
    ''' Centres text across the margin width, wrapping if needed, then moves YOffset below it.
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
        ' For example, width 650 and text 200 wide gives x = 225.
        Xoffset = CSng((e.MarginBounds.Width / 2) - (SizeF.Width / 2))
        XYPos = New PointF(Xoffset, YOffset)
        With XYPos
            e.Graphics.DrawString(Text, strFont, Brushes.Black, New RectangleF(XYPos, SizeF))
        End With
        ' Advances by the text height plus half the font size, rounded to a whole unit.
        YOffset = YOffset + CInt(SizeF.Height + (FontSize / 2))
    End Sub

    ''' <summary>
    ''' Draws one 10-point line at a fixed 20-unit row height. Returns the width of the untrimmed
    ''' text.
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

        Size = e.Graphics.MeasureString(Text, strFont)
        e.Graphics.DrawString(Text.Trim, strFont, Brushes.Black, Xoffset, YOffset)
        If IncrementYOffset Then
            YOffset = YOffset + 20
        End If

        PrintLine = Size.Width
    End Function

    ''' <summary>
    ''' The first matching Case wins, so 473 maps to channel 14 rather than 51. FM 88.1 gives 201
    ''' and 107.9 gives 300. A frequency outside every range gives "0", and fractional results print
    ''' with decimals.
    ''' </summary>
    Function Freq2Ch(ByRef Freq As Double) As String
        Dim intTempChannel As Double
        Select Case Freq
            Case 473 To 959
                intTempChannel = 14 + (Freq - 473) / 6

            Case 177 To 473
                intTempChannel = 7 + ((Freq - 177) / 6)

            Case 88.1 To 107.9
                intTempChannel = (Freq - 87.9) / 0.2 + 200

            Case 82 To 88
                intTempChannel = 6

            Case 76 To 82
                intTempChannel = 5

            Case 47 To 59
                intTempChannel = 2 + (Freq - 47) / 6
        End Select
        Freq2Ch = CStr(intTempChannel)
    End Function

    ''' <summary>
    ''' Splits the margin width into equal centred columns and advances iYPos by one 20-unit row.
    ''' </summary>
    Private Sub PrintColumns(ByVal strColumnText() As String, ByVal e As System.Drawing.Printing.PrintPageEventArgs,
                             ByRef iYPos As Single, Optional Bold As Boolean = False, Optional Shaded As Boolean = False)
        Dim strFont As Font
        Dim FontSt As FontStyle
        Dim ColumnSpacing As Integer
        Dim strF As StringFormat

        If Shaded Then
            ' Starts 2 units above the text and is 20 tall, matching the row advance.
            e.Graphics.FillRectangle(Brushes.LightGray, 0, iYPos - 2, e.MarginBounds.Width, 20)
        End If
        ' Column width is rounded to a whole number. For example, 650 across 3 columns gives 217.
        ColumnSpacing = e.MarginBounds.Width / strColumnText.Length
        strF = New StringFormat(StringFormatFlags.NoClip)
        strF.Alignment = StringAlignment.Center
        FontSt = FontStyle.Regular
        If Bold Then FontSt = FontStyle.Bold
        strFont = New Font("Arial", 10, FontSt)

        For i = 0 To strColumnText.Length - 1
            e.Graphics.DrawString(strColumnText(i), strFont, Brushes.Black, New RectangleF(i * ColumnSpacing, iYPos, ColumnSpacing, e.Graphics.MeasureString(strColumnText(i), strFont).Height), strF)
        Next
        iYPos = iYPos + 20

    End Sub
End Module
