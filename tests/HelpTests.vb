''' <summary>Jobs 14 and 15: the help files and the About box.</summary>
Public Class HelpTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Run(AddressOf Quit)
    End Sub

    <Fact>
    Public Sub AboutShowsTheLogoNameAndVersionAndOKClosesIt()
        Run(Sub()
                Dim Main = Start()
                Dim About As Form = Nothing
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
                Assert.False(About.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub AMissingHelpFileSaysItCouldNotBeOpened()
        Run(Sub()
                Dim Main = Start()
                For Each Name In {"FMPV_Intro.chm", "FMPV_HowToUse.chm"}
                    File.Move(Name, Name & ".away")
                Next
                Try
                    Main.IntroductionToolStripMenuItem.PerformClick()
                    Main.MnuHelp_Click(Nothing, EventArgs.Empty)
                    Assert.Equal({"Could not open the Intro file FMPV_Intro.chm", "Could not open the help file FMPV_HowToUse.chm"}, Shown)
                Finally
                    For Each Name In {"FMPV_Intro.chm", "FMPV_HowToUse.chm"}
                        File.Move(Name & ".away", Name)
                    Next
                End Try
            End Sub)
    End Sub
End Class
