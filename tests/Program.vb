''' <summary>
''' Starts the program's main window through its default instance and makes the choices a user
''' makes in it.
''' </summary>
Friend Module Program
    Public ReadOnly Property Output As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly Property SidePole As String = Path.Combine(Output, "data", "DCRM", "88.1", "Side Pole")

    Public Function Start() As frmMain
        Dim Main = MyProject.Forms.frmMain
        Main.Show()
        Pump()
        Return Main
    End Function

    Public Function Choose(ByVal AntennaType As String, ByVal Freq As String, Optional ByVal Mount As String = Nothing,
                           Optional ByVal Tower As String = Nothing, Optional ByVal Pattern As String = Nothing) As frmMain
        Dim Main = Start()
        Main.cbAntennaType.SelectedItem = AntennaType
        Main.cbFreq.SelectedItem = Freq
        If Mount IsNot Nothing Then Main.cbMountStyle.SelectedItem = Mount
        If Tower IsNot Nothing Then Main.cbTowerSize.SelectedItem = Tower
        If Pattern IsNot Nothing Then Main.lbPatterns.SelectedItem = Pattern
        Pump()
        Return Main
    End Function

    ''' <summary>Closes the main window as File > Exit does, if a test left it open.</summary>
    Public Sub Quit()
        If MyProject.Forms.frmMain.Visible Then MyProject.Forms.frmMain.MnuExit_Click(Nothing, EventArgs.Empty)
        Pump()
    End Sub

    Public Function Items(ByVal List As IList) As String()
        Return List.Cast(Of Object)().Select(Function(o) CStr(o)).OrderBy(Function(s) s).ToArray()
    End Function

    ''' <summary>An .AZ file as FillAzimData reads it, with the given relative fields.</summary>
    Public Sub WriteAz(ByVal FileName As String, ByVal Gain As Double, ByVal Fields As IEnumerable(Of Double))
        File.WriteAllLines(FileName, {"T", "Azimuth Pattern Drawing #: T", "Gain:", Gain.ToString(), "Calculated"}.Concat(
                           Fields.Select(Function(v, a) a & "," & v & ",0")))
    End Sub
End Module
