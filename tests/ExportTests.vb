''' <summary>Job 9: File > Export in the four formats, and the rules they rest on.</summary>
Public Class ExportTests
    Implements IDisposable

    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "FMPatternViewer.Export")

    Public Sub New()
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Directory.CreateDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Run(AddressOf Quit)
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Opens File > Export on a pattern, sets the dialog up for both polarizations, the given file
    ''' type and the export folder, lets Fill change the rest, then presses OK.
    ''' </summary>
    Private Sub Export(ByVal FileType As String, Optional ByVal Fill As Action(Of frmExport) = Nothing)
        Dim Main = Choose("DCRM", "88.1 MHz", "Side Pole", Nothing, "FM0001-P0412045")
        OnDialog = Sub(d)
                       Dim Dialog = CType(d, frmExport)
                       Dialog.rbBoth.Checked = True
                       If FileType IsNot Nothing Then Find(Of RadioButton)(Dialog, FileType).Checked = True
                       Find(Of TextBox)(Dialog, "txtPath").Text = Folder
                       Find(Of TextBox)(Dialog, "txtFilename").Text = "P"
                       Dialog.cbSpecifyTwoRanges.Checked = False
                       If Fill IsNot Nothing Then Fill(Dialog)
                       Dialog.btnOK.PerformClick()
                       Dialog.Close()
                   End Sub
        Main.MnuExport_Click(Nothing, EventArgs.Empty)
    End Sub

    Private Function Lines(ByVal Name As String) As String()
        Return File.ReadAllLines(Path.Combine(Folder, Name))
    End Function

    Private Shared Sub Range1(ByVal Dialog As frmExport, ByVal Min As String, ByVal Max As String, ByVal Increment As String)
        Dialog.txtRange1Min.Text = Min
        Dialog.txtRange1Max.Text = Max
        Dialog.txtRange1Increment.Text = Increment
    End Sub

    <Fact>
    Public Sub ExportWritesTheHAndVFilesOfEachFormat()
        Run(Sub()
                Export("rbVSoft")
                Reply = "Yes"
                Export("rbEDX")
                Export("rbRadiosoft")
                Export("rbCustom", Sub(d) Range1(d, "0", "90", "30"))
                Assert.Equal({"P-H.Pat already exists.  Do you want to replace it?", "P-V.Pat already exists.  Do you want to replace it?"}, Shown)
                Assert.Equal({"P-H.CSV", "P-H.PT2", "P-H.Pat", "P-V.CSV", "P-V.PT2", "P-V.Pat"}, Directory.GetFiles(Folder).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n, StringComparer.Ordinal))

                ' The .Pat files were written by VSoft, then again by EDX.
                Dim EDX = Lines("P-H.Pat")
                Assert.Equal("'H Pol. DCRM EL-0001',2.37,1", EDX(0))
                Assert.Equal(" 999 ", EDX(361))
                Assert.Equal("2,231", EDX(362))
                Assert.Equal("3,0.93", EDX(364))
                Assert.Equal(827, EDX.Length)
                Assert.StartsWith("'V Pol. DCRM EL-0001'", Lines("P-V.Pat")(0))

                Dim PT2 = Lines("P-V.PT2")
                Assert.Equal({"MODEL: V Pol. DCRM EL-0001", "GAIN:    1.398791", "FREQ:    88.100000", "RADIALS: 2360"}, PT2.Skip(1).Take(4))
                Assert.Equal(7 + 2360, PT2.Length)
                Assert.Equal("HORZ:   4500   VERT:      0   FIELD: 1000", PT2(7 + 45))

                ' Radiosoft left Renormalize checked, so the custom file is scaled to a peak of 1.
                Assert.Equal({"0.0,0.93", "30.0,0.99", "60.0,0.99", "90.0,0.93"}, Lines("P-H.CSV"))
            End Sub)
    End Sub

    <Fact>
    Public Sub VSoftWritesTheCountLineThenOneFieldAnAngle()
        Run(Sub()
                Export("rbVSoft", Sub(d) d.cbRenormalize.Checked = False)
                Dim VSoft = Lines("P-H.Pat")
                Assert.Equal("360,0,1", VSoft(0))
                Assert.Equal(361, VSoft.Length)
                Assert.Equal(HpolArray(45, 0), Val(VSoft(46)), 9)
            End Sub)
    End Sub
End Class
