''' <summary>Job 9: File > Export in the four formats, and the rules they rest on.</summary>
Public Class ExportTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test gets this same temp folder, and the
    ''' constructor empties it first.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "FMPatternViewer.Export")

    Public Sub New()
        ' The recursive delete clears files left by an earlier run that never reached Dispose.
        ' Without it, those files would raise extra "already exists" prompts and upset the Shown
        ' lists.
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Directory.CreateDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Quit closes the main window through File > Exit on the UI thread, so the next test's
        ' Start shows it anew. The folder is removed only after that, once nothing is writing to
        ' it.
        Run(AddressOf Quit)
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Opens File > Export on a pattern, sets the dialog up for both polarizations, the given file
    ''' type and the export folder, lets Fill change the rest, then presses OK.
    ''' </summary>
    Private Sub Export(ByVal FileType As String, Optional ByVal Fill As Action(Of frmExport) = Nothing)
        ' A pattern must be selected first; without one, File > Export only shows "Please select
        ' patterns first." (see PlotTests).
        Dim Main = Choose("DCRM", "88.1 MHz", "Side Pole", Nothing, "FM0001-P0412045")
        ' Set before the menu click because the export dialog is modal and MnuExport_Click returns
        ' only after it closes. Gui's timer hands the open dialog to this handler.
        OnDialog = Sub(d)
                       Dim Dialog = CType(d, frmExport)
                       Dialog.rbBoth.Checked = True
                       ' A Nothing FileType leaves the radio buttons as they are, so Fill can
                       ' clear them all to test the missing-type message.
                       If FileType IsNot Nothing Then Find(Of RadioButton)(Dialog, FileType).Checked = True
                       Find(Of TextBox)(Dialog, "txtPath").Text = Folder
                       ' The base name "P" becomes P-H and P-V plus the type's extension.
                       Find(Of TextBox)(Dialog, "txtFilename").Text = "P"
                       ' Cleared before Fill runs, so only Fill decides whether a second range is
                       ' used.
                       Dialog.cbSpecifyTwoRanges.Checked = False
                       If Fill IsNot Nothing Then Fill(Dialog)
                       ' OK can stop on a message box and leave the dialog open, as the error test
                       ' shows. Close then ends the modal loop either way, so MnuExport_Click
                       ' always returns.
                       Dialog.btnOK.PerformClick()
                       Dialog.Close()
                   End Sub
        Main.MnuExport_Click(Nothing, EventArgs.Empty)
    End Sub

    Private Function Lines(ByVal Name As String) As String()
        Return File.ReadAllLines(Path.Combine(Folder, Name))
    End Function

    ''' <summary>
    ''' The values are passed as text, so tests can feed the dialog reversed ranges and bad
    ''' increments exactly as a user would type them.
    ''' </summary>
    Private Shared Sub Range1(ByVal Dialog As frmExport, ByVal Min As String, ByVal Max As String, ByVal Increment As String)
        Dialog.txtRange1Min.Text = Min
        Dialog.txtRange1Max.Text = Max
        Dialog.txtRange1Increment.Text = Increment
    End Sub

    <Fact>
    Public Sub ExportWritesTheHAndVFilesOfEachFormat()
        ' VSoft and EDX both write .Pat, so only EDX meets existing files. Radiosoft (.PT2) and
        ' Custom (.CSV) write new names, which is why exactly two prompts appear.
        Run(Sub()
                Export("rbVSoft")
                ' Set only after VSoft, because the first export meets no existing file. "Yes"
                ' lets EDX replace both .Pat files.
                Reply = "Yes"
                Export("rbEDX")
                Export("rbRadiosoft")
                Export("rbCustom", Sub(d)
                                       Range1(d, "0", "90", "30")
                                       Find(Of CheckBox)(d, "cbIncludeMaxMin").Checked = True
                                   End Sub)
                Assert.Equal({"P-H.Pat already exists.  Do you want to replace it?", "P-V.Pat already exists.  Do you want to replace it?"}, Shown)
                ' An ordinal sort puts "PT2" before "Pat", because 'T' (0x54) sorts below 'a'
                ' (0x61).
                Assert.Equal({"P-H.CSV", "P-H.PT2", "P-H.Pat", "P-V.CSV", "P-V.PT2", "P-V.Pat"}, Directory.GetFiles(Folder).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n, StringComparer.Ordinal))

                ' The .Pat files were written by VSoft, then again by EDX.
                Dim EDX = Lines("P-H.Pat")
                Assert.Equal("'H Pol. DCRM EL-0001',2.37,1", EDX(0))
                Assert.Equal(" 999 ", EDX(361))
                Assert.Equal("2,231", EDX(362))
                Assert.Equal("3,0.93", EDX(364))
                ' 827 = 363 lines up to the count line "2,231", plus 2 cuts × (1 header + 231
                ' points).
                Assert.Equal(827, EDX.Length)
                Assert.StartsWith("'V Pol. DCRM EL-0001'", Lines("P-V.Pat")(0))

                Dim PT2 = Lines("P-V.PT2")
                Assert.Equal({"MODEL: V Pol. DCRM EL-0001", "GAIN:    1.398791", "FREQ:    88.100000", "RADIALS: 2360"}, PT2.Skip(1).Take(4))
                Assert.Equal(7 + 2360, PT2.Length)
                Assert.Equal("HORZ:   4500   VERT:      0   FIELD: 1000", PT2(7 + 45))

                ' Radiosoft left Renormalize checked, so the custom file is scaled to a peak of 1, at the
                ' centre of the pattern's flat top.
                Assert.Equal({"0.0,0.93", "30.0,0.99", "45.0,1", "60.0,0.99", "90.0,0.93"}, Lines("P-H.CSV"))
            End Sub)
    End Sub

    <Fact>
    Public Sub VSoftWritesTheCountLineThenOneFieldAnAngle()
        Run(Sub()
                ' Renormalize is turned off so the file holds the raw field, which can then be
                ' compared with HpolArray.
                Export("rbVSoft", Sub(d) d.cbRenormalize.Checked = False)
                Dim VSoft = Lines("P-H.Pat")
                Assert.Equal("360,0,1", VSoft(0))
                Assert.Equal(361, VSoft.Length)
                Assert.Equal(HpolArray(45, 0), Val(VSoft(46)), 9)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheExportDialogSaysWhatIsMissingOrWrong()
        Run(Sub()
                ' Every file type is unchecked, so OK must stop at "Please select a file type."
                ' before anything else.
                Export(Nothing, Sub(d)
                                    For Each Kind In {"rbVSoft", "rbEDX", "rbRadiosoft", "rbCustom"}
                                        Find(Of RadioButton)(d, Kind).Checked = False
                                    Next
                                End Sub)
                Export("rbVSoft", Sub(d) Find(Of TextBox)(d, "txtPath").Text = Path.Combine(Folder, "nowhere"))
                Dim Kept = Path.Combine(Folder, "P-H.CSV")
                File.WriteAllText(Kept, "kept")
                Reply = "No"
                Export("rbCustom", Sub(d) Range1(d, "0", "90", "30"))
                Reply = "Yes"
                ' The overwrite prompt comes before the range checks, which is why each "Invalid
                ' ..." message follows an Exists entry in Shown.
                Export("rbCustom", Sub(d) Range1(d, "90", "0", "30"))
                ' A fractional step of 2.5 is rejected, even though it divides 0 to 90 evenly.
                Export("rbCustom", Sub(d) Range1(d, "0", "90", "2.5"))
                Export("rbCustom", Sub(d)
                                       Range1(d, "0", "90", "30")
                                       d.cbSpecifyTwoRanges.Checked = True
                                       d.txtRange2Min.Text = "50"
                                       d.txtRange2Max.Text = "40"
                                       d.txtRange2Increment.Text = "5"
                                   End Sub)
                Export("rbCustom", Sub(d)
                                       Range1(d, "0", "90", "30")
                                       d.cbSpecifyTwoRanges.Checked = True
                                       d.txtRange2Min.Text = "40"
                                       d.txtRange2Max.Text = "50"
                                       ' A zero step in range 2 is rejected, just as a reversed
                                       ' range 2 (50 down to 40) is in the call above.
                                       d.txtRange2Increment.Text = "0"
                                   End Sub)
                Dim Exists = "P-H.CSV already exists.  Do you want to replace it?"
                Assert.Equal({"Please select a file type.", "Path not Found.", Exists,
                              Exists, "Invalid Range: Range 1", Exists, "Invalid Increment: Range 1",
                              Exists, "Invalid Range: Range 2", Exists, "Invalid Increment: Range 2"}, Shown)
                Assert.Equal("kept", File.ReadAllText(Kept))
                ' No run produced the V file: declining the H prompt, and each failed check, ends
                ' the export before it.
                Assert.False(File.Exists(Path.Combine(Folder, "P-V.CSV")))
            End Sub)
    End Sub

    <Fact>
    Public Sub TheFileTypeNamesTheFilesAndRadiosoftLocksRenormalize()
        Run(Sub()
                ' This uses the default instance directly, without showing it, because the labels
                ' and Renormalize react as soon as the radio buttons change.
                Dim Dialog = MyProject.Forms.frmExport
                Find(Of TextBox)(Dialog, "txtFilename").Text = "X"
                Dialog.rbHorizontalOnly.Checked = True
                Find(Of RadioButton)(Dialog, "rbRadiosoft").Checked = True
                ' Only the chosen polarization gets a file name; the other label is blank.
                ' Radiosoft maps to .PT2.
                Assert.Equal({"X-H.PT2", ""}, {Dialog.lblHpolFileName.Text, Dialog.lblVPolFileName.Text})
                Assert.True(Dialog.cbRenormalize.Checked)
                ' Radiosoft forces Renormalize on and locks it; choosing Custom below unlocks it
                ' again.
                Assert.False(Dialog.cbRenormalize.Enabled)
                Dialog.rbVerticalOnly.Checked = True
                Find(Of RadioButton)(Dialog, "rbCustom").Checked = True
                Assert.Equal({"", "X-V.CSV"}, {Dialog.lblHpolFileName.Text, Dialog.lblVPolFileName.Text})
                Assert.True(Dialog.cbRenormalize.Enabled)
                Dialog.rbBoth.Checked = True
                Find(Of RadioButton)(Dialog, "rbEDX").Checked = True
                Assert.Equal({"X-H.Pat", "X-V.Pat"}, {Dialog.lblHpolFileName.Text, Dialog.lblVPolFileName.Text})
            End Sub)
    End Sub

    <Fact>
    Public Sub RenormalizeExportScalesEachPolarizationToItsOwnPeakOnlyWhenChecked()
        Run(Sub()
                Choose("DCRM", "88.1 MHz", "Side Pole", Nothing, "FM0002-P0418090")
                Dim Dialog = MyProject.Forms.frmExport
                Dialog.cbRenormalize.Checked = False
                ' With Renormalize unchecked, Renormalize_Export copies column 0 of each pattern
                ' array into the export arrays unchanged.
                Dialog.Renormalize_Export()
                Assert.Equal(HpolArray(7, 0), ExportHpolArray(7))
                Assert.Equal(VpolArray(7, 0), ExportVpolArray(7))
                Dialog.cbRenormalize.Checked = True
                Dialog.Renormalize_Export()
                Assert.Equal(1.0, ExportHpolArray.Max(), 9)
                Assert.Equal(1.0, ExportVpolArray.Max(), 9)
                ' When checked, each value is divided by its own polarization's maximum over 0 to
                ' 360°. So H and V each peak at 1, even if their raw peaks differ.
                Assert.Equal(HpolArray(7, 0) / Enumerable.Range(0, 361).Max(Function(a) HpolArray(a, 0)), ExportHpolArray(7), 9)
            End Sub)
    End Sub

    <Fact>
    Public Sub DoArrayStepsFromMinAndLeavesOutAMaxNotReached()
        Run(Sub()
                ' The field at angle a is a/1000, so the value at 60° is 0.06.
                Dim Field = Enumerable.Range(0, 361).Select(Function(a) a / 1000.0).ToArray()
                Dim Angles(5) As Double
                Dim Fields(5) As Double
                ' Max 90, min 0, step 20 gives 0, 20, 40, 60, 80. The next step, 100, passes the
                ' max and is left out, so the sixth slot keeps its 0.
                MyProject.Forms.frmExport.Do_Array(Field, 90.0, 0.0, 20.0, Angles, Fields)
                Assert.Equal({0.0, 20, 40, 60, 80, 0}, Angles)
                Assert.Equal(0.06, Fields(3))
            End Sub)
    End Sub

    <Fact>
    Public Sub DoMaxMinFindsTurnsOnSlopesAndTheCentreOfFlatTops()
        Run(Sub()
                ' Up to 10, down to 30, up to a flat top over 50 to 52, down to 60, up to a flat top
                ' over 70 and 71, then down.
                Dim Field = Enumerable.Range(0, 361).Select(
                    Function(a) CDbl(If(a <= 10, a, If(a <= 30, 20 - a, If(a <= 50, a - 40, If(a <= 52, 10,
                                     If(a <= 60, 62 - a, If(a <= 70, a - 58, If(a = 71, 12, 83 - a))))))))).ToArray()
                Dim Fields(100) As Double
                Dim Angles(100) As Double
                Dim Last As Integer
                ' The trace over 0 to 100: a peak at 10 (10), a dip at 30 (−10), a flat top over
                ' 50 to 52 whose centre is 51, a dip at 60 (2), and a top over 70 and 71 whose
                ' centre is 70.5 (12). After that the field only falls, so there are no more
                ' turns.
                MyProject.Forms.frmExport.Do_MaxMin(Field, 100.0, 0.0, Fields, Angles, Last)
                ' Last is the index of the final entry, 4 for five turns, not a count.
                Assert.Equal(4, Last)
                Assert.Equal({10.0, 30, 51, 60, 70.5}, Angles.Take(5))
                Assert.Equal({10.0, -10, 10, 2, 12}, Fields.Take(5))
            End Sub)
    End Sub

    <Fact>
    Public Sub SaveCustomMergesRangesAndTurnsIntoOneAscendingList()
        Run(Sub()
                Dim Dialog = MyProject.Forms.frmExport
                For a = 0 To 360
                    ' A tent shape peaking at 1 at 45°: 0° gives 0.55 and 60° gives 0.85.
                    ExportHpolArray(a) = 1 - Math.Abs(a - 45) / 100
                Next
                ' Setting the file name directly skips the dialog's OK path and writes only
                ' through Save_Custom.
                ExportHFilename = Path.Combine(Folder, "merged.csv")
                Dialog.rbHorizontalOnly.Checked = True
                Find(Of CheckBox)(Dialog, "cbIncludeMaxMin").Checked = True
                Range1(Dialog, "0", "40", "10")
                Dialog.cbSpecifyTwoRanges.Checked = True
                Dialog.txtRange2Min.Text = "30"
                Dialog.txtRange2Max.Text = "60"
                Dialog.txtRange2Increment.Text = "15"
                Dialog.Save_Custom()
                ' Range 1 gives 0 to 40 in steps of 10, range 2 gives 30, 45 and 60, and the
                ' max/min pass adds 45. 30 and 45 each appear only once, and all seven rows are in
                ' ascending order.
                Assert.Equal({"0.0,0.55", "10.0,0.65", "20.0,0.75", "30.0,0.85", "40.0,0.95", "45.0,1", "60.0,0.85"}, Lines("merged.csv"))
            End Sub)
    End Sub

    <Fact>
    Public Sub EDXFloorsTheFieldAtOneTenThousandth()
        Run(Sub()
                Choose("DCRM", "88.1 MHz", "Side Pole", Nothing, "FM0001-P0412045")
                MyProject.Forms.frmExport.rbHorizontalOnly.Checked = True
                MyProject.Forms.frmExport.Renormalize_Export()
                ExportHpolArray(5) = 0
                ExportHFilename = Path.Combine(Folder, "floor.pat")
                FileRoutines.Save_EDX()
                Assert.Equal("5,0.0001", Lines("floor.pat")(6))

                ' 400 elevation points from -3 degrees, with none at 20: each cut takes them all.
                Dim Elevation = Path.Combine(Output, "EXPORTELPATT.EL")
                Dim Good = File.ReadAllBytes(Elevation)
                Try
                    ' This keeps the file's three header lines and writes 401 rows, from −3.05° to
                    ' 16.95° in steps of 0.05.
                    File.WriteAllLines(Elevation, File.ReadAllLines(Elevation).Take(3).Concat(
                                       Enumerable.Range(-1, 401).Select(Function(k) (k / 20 - 3) & ",0.5")))
                    FileRoutines.Load_ElPatt()
                    FileRoutines.Save_EDX()
                Finally
                    ' The original bytes are restored and reloaded in Finally, so later tests see
                    ' the real elevation data even if Save_EDX throws.
                    File.WriteAllBytes(Elevation, Good)
                    FileRoutines.Load_ElPatt()
                End Try
                Dim EDX = Lines("floor.pat")
                Assert.Equal("2,400", EDX(362))
                Assert.Equal({"3,0.5", "-16.95,0.5"}, {EDX(364), EDX.Last()})
                ' 363 lines up to the count line, then 2 cuts × (1 header + 400 points).
                Assert.Equal(363 + 2 * 401, EDX.Length)
            End Sub)
    End Sub
End Class
