''' <summary>Jobs 1 to 6 and 16: start, the choices that lead to a pattern, exit and window state.</summary>
Public Class StartTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit disposes the test class after each test, so Quit is handed to Run at the end of every
    ''' test, including one whose asserts failed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Run(AddressOf Quit)
    End Sub

    <Fact>
    Public Sub StartListsTheAntennaTypesAndFrequenciesAndLoadsTheElevationPattern()
        Run(Sub()
                Dim Main = Start()
                Assert.Empty(Shown)
                ' The menu texts keep their ampersand mnemonic markers, so they are compared as
                ' stored.
                Assert.Equal({"&File", "&Options", "&Help"}, Main.MainMenu1.Items.Cast(Of ToolStripItem)().Select(Function(m) m.Text))
                Assert.NotNull(Main.Icon)
                Assert.NotNull(Find(Of PictureBox)(Main, "pbLogo").Image)
                Assert.Equal({"DCRC", "DCRM"}, Items(Main.cbAntennaType.Items))
                ' The frequencies run in 0.2 MHz steps: (107.9 − 88.1) / 0.2 = 99 steps, which
                ' gives 100 items, first 88.1 and last 107.9.
                Assert.Equal(100, Main.cbFreq.Items.Count)
                Assert.Equal("88.1 MHz", Main.cbFreq.Items(0))
                Assert.Equal("107.9 MHz", Main.cbFreq.Items(99))
                ' ElDrawingnum is a non-public shared field of FileRoutines, so it is read by
                ' reflection; its value shows the elevation pattern was loaded during start.
                Dim Drawing = GetType(frmMain).Assembly.GetType("FMPatternViewer.FileRoutines").GetField("ElDrawingnum", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
                Assert.Equal("EL-0001", Drawing.GetValue(Nothing))

                ' An elevation file with too many points fails to load, and the next start loads again.
                Dim Elevation = Path.Combine(Output, "EXPORTELPATT.EL")
                ' The original bytes are kept so that the Finally block can restore the file
                ' whether or not the asserts pass.
                Dim Good = File.ReadAllBytes(Elevation)
                Try
                    ' Appending 1803 extra "90,0" point lines is expected to make the load fail.
                    File.AppendAllLines(Elevation, Enumerable.Repeat("90,0", 1803))
                    Quit()
                    Start()
                    ' Single requires exactly one message, and EndsWith checks only the tail of
                    ' its text.
                    Assert.EndsWith("Error during load of elevation pattern." & vbCrLf & "This may effect the exporting function.", Shown.Single())
                Finally
                    File.WriteAllBytes(Elevation, Good)
                End Try
                ' After the file is restored, a fresh start must show nothing, so the failure does
                ' not carry over to the next start.
                Quit()
                Shown.Clear()
                Start()
                Assert.Empty(Shown)
            End Sub)
    End Sub

    <Fact>
    Public Sub StartWithoutTheDataFolderSaysSoAndCloses()
        Run(Sub()
                Dim Data = Path.Combine(Output, "data")
                ' The data folder is moved aside rather than deleted, so the Finally block can put
                ' it back for the other tests.
                Directory.Move(Data, Data & ".away")
                Try
                    Dim Main = Start()
                    Assert.Equal("Error: Could Not Locate Data Directory" & vbCrLf & vbCrLf & MyProject.Application.Info.DirectoryPath & "\data\", Shown(0))
                    ' The form stays hidden after the message.
                    Assert.False(Main.Visible)
                Finally
                    Directory.Move(Data & ".away", Data)
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub ChoosingAnAntennaTypeShowsItsDescriptionAndEnablesTheFrequency()
        Run(Sub()
                ' The arguments follow the order of the choices (type, frequency, mount style,
                ' tower size, pattern); Nothing skips one, as the pattern test below does for the
                ' tower size.
                Dim Main = Choose("DCRC", Nothing)
                Assert.Equal("DCRC Antenna", Main.lblDCR.Text)
                Assert.Equal(FMPatternViewer.My.Resources.Resources.DCRC, Main.lblDCRFeatures.Text)
                Assert.False(Find(Of GroupBox)(Main, "gbDisclaimer").Visible)
                Assert.True(Find(Of GroupBox)(Main, "gbDCRM").Visible)
                Assert.True(Main.cbFreq.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub ChoosingAFrequencyListsTheMountStylesOfTheNearestFolder()
        Run(Sub()
                ' The mount list switches from Side Pole to Leg Mount between 97.9 and 98.1 MHz,
                ' so these two frequencies pick different nearest folders.
                Dim Main = Choose("DCRM", "97.9 MHz")
                Assert.Equal({"Side Pole"}, Items(Main.cbMountStyle.Items))
                Main.cbFreq.SelectedItem = "98.1 MHz"
                Assert.Equal({"Leg Mount"}, Items(Main.cbMountStyle.Items))
                Assert.True(Main.cbMountStyle.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub APoleMountListsItsPatternsAndATowerMountItsTowerSizes()
        Run(Sub()
                Dim Main = Choose("DCRM", "88.1 MHz", "Side Pole")
                Assert.Equal({"FM0001-P0412045", "FM0002-P0418090"}, Items(Main.lbPatterns.Items))
                Assert.False(Main.cbTowerSize.Enabled)
                ' Moving to a Leg Mount folder must enable the tower size and also clear and
                ' disable the pattern list until a size is chosen.
                Main.cbFreq.SelectedItem = "107.9 MHz"
                Main.cbMountStyle.SelectedItem = "Leg Mount"
                Assert.Equal({"24 in"}, Items(Main.cbTowerSize.Items))
                Assert.True(Main.cbTowerSize.Enabled)
                Assert.Empty(Main.lbPatterns.Items)
                Assert.False(Main.lbPatterns.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub ChoosingATowerSizeListsItsPatterns()
        Run(Sub()
                Dim Main = Choose("DCRM", "107.9 MHz", "Leg Mount", "24 in")
                Assert.Equal({"FM0003-L0012000", "FM0004-L0018045"}, Items(Main.lbPatterns.Items))
                Assert.True(Main.lbPatterns.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub ChoosingAPatternFillsTheGainsAndTheMountFigures()
        Run(Sub()
                Dim Main = Choose("DCRM", "88.1 MHz", "Side Pole", Nothing, "FM0001-P0412045")
                Assert.Empty(Shown)
                Assert.Equal("1.15", Main.txtHGain.Text)
                ' The decibel figure is 10·log10 of the gain: 10·log10(1.15) ≈ 0.607, shown as
                ' 0.61 dB.
                Assert.Equal("(0.61 dB)", Main.txtHGainDB.Text)
                Assert.Equal("0.92", Main.txtVGain.Text)
                Assert.Equal("12 in.", Main.txtDistance.Text)
                Assert.Equal("45 deg.", Main.txtAngle.Text)
                Assert.Equal("4 in.", Main.txtPoleDiameter.Text)
                Assert.Equal("Distance to Support Pole", Main.lblDistance.Text)
                Main.cbFreq.SelectedItem = "107.9 MHz"
                Main.cbMountStyle.SelectedItem = "Leg Mount"
                Main.cbTowerSize.SelectedItem = "24 in"
                Main.lbPatterns.SelectedItem = "FM0004-L0018045"
                ' A leg-mount pattern relabels the distance box and blanks the pole diameter,
                ' unlike the side-pole pattern above.
                Assert.Equal("Distance to Tower Leg", Main.lblDistance.Text)
                Assert.Equal("", Main.txtPoleDiameter.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub APatternWithAMissingFileOrAWrongCountSaysSo()
        Run(Sub()
                Dim Main = Choose("DCRM", "88.1 MHz")
                ' FM0008 gets only an H file; FM0009 gets both H and V files, with 359 points each
                ' instead of 360.
                Dim OnlyH = Path.Combine(SidePole, "FM0008-P0412045H.AZ")
                Dim ShortH = Path.Combine(SidePole, "FM0009-P0412045H.AZ")
                WriteAz(OnlyH, 1, Enumerable.Repeat(1.0, 360))
                WriteAz(ShortH, 1, Enumerable.Repeat(1.0, 359))
                File.Copy(ShortH, ShortH.Replace("H.AZ", "V.AZ"))
                Try
                    ' The mount style is chosen only after the files are written, so the pattern
                    ' list read from the folder includes them.
                    Main.cbMountStyle.SelectedItem = "Side Pole"
                    Main.lbPatterns.SelectedItem = "FM0001-P0412045"
                    Main.lbPatterns.SelectedItem = "FM0008-P0412045"
                    ' After a good pattern, a half-loaded one leaves nothing to export.
                    Main.MnuExport_Click(Nothing, EventArgs.Empty)
                    Assert.Equal({"Vertical Polarization Pattern Not Found", "Please select patterns first."}, Shown)
                    Shown.Clear()
                    Main.lbPatterns.SelectedItem = "FM0009-P0412045"
                    Dim Count = "Wrong Number of Data Points." & vbCrLf & vbCrLf & "360 Expected" & vbCrLf & "359 Found"
                    ' The count message appears twice, once for the H file and once for the V
                    ' file, and is followed by Patterns Not Found.
                    Assert.Equal({Count, Count, "Patterns Not Found"}, Shown)
                Finally
                    ' The three files written above are deleted so that the folder is unchanged
                    ' for other tests.
                    For Each Name In {OnlyH, ShortH, ShortH.Replace("H.AZ", "V.AZ")}
                        File.Delete(Name)
                    Next
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub ExitKeepsTheWindowSizeAndPlace()
        Run(Sub()
                Dim Main = Start()
                Main.Bounds = New Rectangle(30, 40, 900, 600)
                ' Pump lets the form process the pending move and resize before Exit runs.
                Pump()
                Main.MnuExit_Click(Nothing, EventArgs.Empty)
                Assert.True(Main.IsDisposed)
                Main = Start()
                Assert.Equal(New Rectangle(30, 40, 900, 600), Main.Bounds)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheNearestFrequencyFolderIsTakenAndATieKeepsTheFirst()
        Run(Sub()
                Dim Main = Start()
                ' 93 is 5 away from both 88 and 98; the tie keeps the first, index 0. For 104 the
                ' distances are 16, 6 and 4, so index 2 is chosen.
                Assert.Equal(0, Main.Get_Freq_Folder({88.0, 98.0, 108.0}, 93.0))
                Assert.Equal(2, Main.Get_Freq_Folder({88.0, 98.0, 108.0}, 104.0))
            End Sub)
    End Sub

    <Fact>
    Public Sub FillAzimDataAndRenormalizeScaleEachPeakToTheRootOfItsGain()
        Run(Sub()
                Dim Main = Start()
                ' The arrays have rows 0 to 360, so row 360 can repeat row 0, as asserted below.
                ' Column 1 holds decibels.
                Dim H(360, 1) As Double
                Dim V(360, 1) As Double
                Dim FileName = Path.GetTempFileName()
                ' With gain 4 the peak should become √4 = 2: the peak 0.8 at 90° is scaled by 2.5,
                ' so the 0.4 points become 1.0, and the dB column holds 20·log10(2) ≈ 6.02.
                WriteAz(FileName, 4, Enumerable.Range(0, 360).Select(Function(a) If(a = 90, 0.8, 0.4)))
                Assert.True(Main.FillAzimData(FileName, H, FileRoutines.HGain))
                ' With gain 1 and a peak of 0.5 at 180°, the peak scales to √1 = 1.0.
                WriteAz(FileName, 1, Enumerable.Range(0, 360).Select(Function(a) If(a = 180, 0.5, 0.25)))
                Assert.True(Main.FillAzimData(FileName, V, FileRoutines.VGain))
                ' The gain read from the file ends up in FileRoutines.HGain.
                Assert.Equal(4.0, FileRoutines.HGain)
                Assert.Equal(H(0, 0), H(360, 0))
                Main.Renormalize(H, V)
                Assert.Equal(2.0, H(90, 0), 6)
                Assert.Equal(6.02, H(90, 1), 2)
                Assert.Equal(1.0, H(0, 0), 6)
                Assert.Equal(1.0, V(180, 0), 6)
                ' MaxRF is the larger of the two scaled peaks: 2.0 from H against 1.0 from V.
                Assert.Equal(2.0, GraphicsRoutines.MaxRF, 6)
                File.Delete(FileName)
            End Sub)
    End Sub

    <Fact>
    Public Sub AMissingDrawingNumberAsksWhetherToReadOn()
        Run(Sub()
                Dim Main = Start()
                Dim H(360, 1) As Double
                Dim FileName = Path.GetTempFileName()
                ' The second line carries no drawing number; the gain 2 and the 360 "angle,1,0"
                ' points follow it.
                File.WriteAllLines(FileName, {"T", "No drawing", "Gain:", "2", "Calculated"}.Concat(Enumerable.Range(0, 360).Select(Function(a) a & ",1,0")))
                ' Reply answers the prompt: Cancel makes the read return False, and OK reads on,
                ' returns True and takes the gain of 2.
                Reply = "Cancel"
                Assert.False(Main.FillAzimData(FileName, H, FileRoutines.HGain))
                Reply = "OK"
                Assert.True(Main.FillAzimData(FileName, H, FileRoutines.HGain))
                ' The prompt is shown on both reads, whatever the answer.
                Assert.Equal({"Drawing # Not Present", "Drawing # Not Present"}, Shown)
                Assert.Equal(2.0, FileRoutines.HGain)
                File.Delete(FileName)
            End Sub)
    End Sub
End Class
