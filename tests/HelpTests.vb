''' <summary>Jobs 14 and 15: the help files and the About box.</summary>
Public Class HelpTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Each test starts the main window itself, so Dispose closes it and the next test begins
        ' without it showing.
        Run(AddressOf Quit)
    End Sub

    <Fact>
    Public Sub AboutShowsTheLogoNameAndVersionAndOKClosesIt()
        Run(Sub()
                Dim Main = Start()
                Dim About As Form = Nothing
                ' This runs inside the About box's modal loop. PerformClick below returns only
                ' after OK has closed the box.
                OnDialog = Sub(d)
                               About = d
                               Assert.Equal("About FM Pattern Viewer", d.Text)
                               Assert.NotNull(Find(Of PictureBox)(d, "pbLogo").Image)
                               Assert.Equal("FM Pattern Viewer", Find(Of Label)(d, "lblProductName").Text)
                               Assert.Equal("Version " & GetType(frmMain).Assembly.GetName().Version.ToString(), Find(Of Label)(d, "lblVersion").Text)
                               Click(d, "OK")
                           End Sub
                Main.MnuAbout.PerformClick()
                Assert.IsType(Of frmAbout)(About)
                ' Closed by OK, the box is hidden, not left open.
                Assert.False(About.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub IntroductionAndHowToUseHandTheirFilesToTheViewer()
        Run(Sub()
                Dim Main = Start()
                ' A recording xdg-open, first on PATH, stands where the system's opener is.
                Dim Bin = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "FMPatternViewer.Opener")).FullName
                Dim Opened = Path.Combine(Bin, "opened")
                File.Delete(Opened)
                ' The script appends its first argument to the record file, one line per call.
                File.WriteAllText(Path.Combine(Bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & Opened & "'" & vbLf)
                Process.Start("chmod", "+x " & Path.Combine(Bin, "xdg-open")).WaitForExit()
                Dim OldPath = Environment.GetEnvironmentVariable("PATH")
                Environment.SetEnvironmentVariable("PATH", Bin & ":" & OldPath)
                Try
                    Main.IntroductionToolStripMenuItem.PerformClick()
                    Main.MnuHelp_Click(Nothing, EventArgs.Empty)
                    Dim Until = Now.AddSeconds(10)
                    ' The opener runs as a separate process, so the test pumps messages for up to
                    ' 10 seconds until both calls are recorded.
                    While (Not File.Exists(Opened) OrElse File.ReadAllLines(Opened).Length < 2) And Now < Until
                        Pump()
                    End While
                    ' Sorted, because the two processes may finish in either order.
                    Assert.Equal({"FMPV_HowToUse.chm", "FMPV_Intro.chm"}, File.ReadAllLines(Opened).OrderBy(Function(s) s))
                    Assert.Empty(Shown)
                Finally
                    ' Restored in Finally so the script does not stay first on PATH for later
                    ' tests.
                    Environment.SetEnvironmentVariable("PATH", OldPath)
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub AMissingHelpFileSaysItCouldNotBeOpened()
        Run(Sub()
                Dim Main = Start()
                For Each Name In {"FMPV_Intro.chm", "FMPV_HowToUse.chm"}
                    ' The names are relative, so the files are moved away in the current
                    ' directory, and each menu command must report its own file as missing.
                    File.Move(Name, Name & ".away")
                Next
                Try
                    Main.IntroductionToolStripMenuItem.PerformClick()
                    Main.MnuHelp_Click(Nothing, EventArgs.Empty)
                    Assert.Equal({"Could not open the Intro file FMPV_Intro.chm", "Could not open the help file FMPV_HowToUse.chm"}, Shown)
                Finally
                    For Each Name In {"FMPV_Intro.chm", "FMPV_HowToUse.chm"}
                        ' Moved back in Finally, so a failing assert does not leave the other
                        ' tests without help files.
                        File.Move(Name & ".away", Name)
                    Next
                End Try
            End Sub)
    End Sub
End Class
