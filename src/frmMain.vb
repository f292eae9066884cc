' Drives the main window of a viewer that walks a folder tree under the application's data
' directory, picks a pair of antenna pattern files, and hands them to GraphicsRoutines for drawing
' on screen and on paper. Each choice narrows the next one: antenna type and frequency pick a
' frequency folder, and the mount style then lists tower-size subfolders, or patterns directly for
' pole mounts. A pattern name then loads its H and V azimuth files. Every upstream change clears
' the lists and flags below it, and PatternSelected holds back painting, printing and export until
' both files load and are rescaled. Window size, position and a saved mode flag persist in a
' per-user registry key.
Option Explicit On
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	' Other form-level variables
	Dim CurrentFreqFolder As String
	''' <summary>
	''' Folder paths are built step by step: the mount-style folder sits under the frequency folder,
	''' and the pattern folder is that same path for pole mounts or a tower-size subfolder of it
	''' otherwise.
	''' </summary>
	Dim CurrentMountStyleFolder As String
	Dim CurrentPatternFolder As String
	''' <summary>
	''' The combo handlers set these flags from non-blank text; Load_MountStyle fills mount styles
	''' only when both the antenna type and frequency flags are true.
	''' </summary>
	Dim AntennaTypeSelected As Boolean
	Dim FreqSelected As Boolean
	Dim TowerSizeSelected As Boolean
    ''' <summary>
    ''' True only after Plot_Patterns loads and rescales both polarisation files; every loader
    ''' resets it, and painting, printing, export and the angle display check it.
    ''' </summary>
    Dim PatternSelected As Boolean
	''' <summary>
	''' Results of the last FillAzimData calls for the H and V files of the selected pattern.
	''' </summary>
	Dim HPattOK As Boolean
	Dim VPattOK As Boolean
	Dim OrientationAngle As Integer

	' Registry stuff
	Dim RegistryRoot As String = "SOFTWARE\\Northwind\\FM Pattern Viewer"
	''' <summary>
	''' Opened writable when the form is constructed; it is Nothing when the key does not exist yet,
	''' which is why Load and FormClosing create it before use.
	''' </summary>
	Dim SavedStateregKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(RegistryRoot + "\\SavedState", True)

	''' <summary>
	''' Page counter for one print job, reset in BeginPrint and advanced after every PrintPage call
	''' to decide what the next page holds.
	''' </summary>
	Dim PrintedPages As Integer
	''' <summary>
	''' Antenna angle in degrees taken from the pattern name, kept so that rotation changes can
	''' redisplay it without reloading the files.
	''' </summary>
	Private PattAntAng As Double

	''' <summary>
	''' Raised while numRotationAngle_ValueChanged moves the trackbar, so that tbRotation_Scroll
	''' does not write a rounded value back into the numeric box.
	''' </summary>
	Private bChangingRotationValue As Boolean

	''' <summary>
	''' Blanks the gain, distance and angle boxes; the pole diameter box is cleared separately by
	''' Load_TowerSize and Fill_Labels.
	''' </summary>
	Public Sub Clear_Labels()

		' Reset all the labels
		txtHGain.Text = ""
		txtVGain.Text = ""
		txtHGainDB.Text = ""
		txtVGainDB.Text = ""
		txtDistance.Text = ""
		txtAngle.Text = ""
	End Sub

	''' <summary>
	''' Parses fixed character positions of the pattern name: character 8 is the mount letter, 9–10
	''' the pole diameter, 11–12 the distance and 13–15 the angle. A made-up name reading "P0412090"
	''' from position 8 gives a pole mount, a 4 in. pole, a 12 in. distance and 90 degrees. Val
	''' yields 0 for non-numeric text, and HGain and VGain must already hold the values FillAzimData
	''' read.
	''' </summary>
	Public Sub Fill_Labels(ByRef PatternName As String)

		' Fill the labels based on the pattern name

		Dim TowerCharStr As String
		Dim Distance As Double
		Dim PoleDiameter As Double

		' Get the parameters
		TowerCharStr = UCase(Mid(PatternName, 8, 1))
		Distance = Val(Mid(PatternName, 11, 2))

		' Show the distance
        txtDistance.Text = (Distance).ToString("0") & " in."
		PattAntAng = Val(Mid(PatternName, 13, 3))
		SetPatternAngle()

		' The distance label changes only for P, L or F; any other letter keeps whatever label was
		' shown before.
		If TowerCharStr = "P" Then
			lblDistance.Text = "Distance to Support Pole"
			PoleDiameter = Val(Mid(PatternName, 9, 2))
            txtPoleDiameter.Text = (PoleDiameter).ToString("0") & " in."
		Else
			txtPoleDiameter.Text = ""
		End If

		If TowerCharStr = "L" Then
			lblDistance.Text = "Distance to Tower Leg"
		ElseIf TowerCharStr = "F" Then
			lblDistance.Text = "Distance to Tower Face"
		End If

		' Show the gain
		txtHGain.Text = (HGain).ToString("0.00")
		' Gain is a power ratio, so its dB value is 10·log10; a gain of 2.00 shows as (3.01 dB),
		' and a zero gain makes Log10 return negative infinity.
		txtHGainDB.Text = "(" & (10 * System.Math.Log10(HGain)).ToString("0.00") & " dB)"
		txtVGain.Text = (VGain).ToString("0.00")
		txtVGainDB.Text = "(" & (10 * System.Math.Log10(VGain)).ToString("0.00") & " dB)"

	End Sub

	''' <summary>
	''' Does nothing before a pattern is loaded, so the angle box stays as Clear_Labels left it.
	''' </summary>
	Public Sub SetPatternAngle()

		' Set the Pattern Antenna Angle display and
		' inform the Graphics Routines
		If PatternSelected = False Then
			Return
		End If

		If cbEnableRotation.Checked Then
			' With rotation on, the shown angle is the pattern angle plus the rotation, wrapped
			' into 0–360: 300 plus 90 gives 390, shown as 30 deg. Without rotation the parsed
			' angle is shown unwrapped.
			txtAngle.Text = NormalizeAngle(PattAntAng + Decimal.ToDouble(numRotationAngle.Value)).ToString("0") & " deg."
		Else
			txtAngle.Text = PattAntAng.ToString("0") & " deg."
		End If

	End Sub

	''' <summary>
	''' Adds or subtracts whole turns until the value lies in [0, 360): -30 becomes 330 and 720
	''' becomes 0. A large magnitude takes one loop pass per turn.
	''' </summary>
	Private Function NormalizeAngle(ByVal Angle As Double) As Double
		' Normalize an angle to the range 0 to 360 degrees
		While Angle < 0
			Angle = Angle + 360.0
		End While

		While Angle >= 360.0
			Angle = Angle - 360
		End While

		Return Angle

	End Function

	''' <summary>
	''' Fills the pattern list from the current pattern folder and is called when the mount style or
	''' tower size changes. For a pole mount it rebuilds the folder paths itself and drops any tower
	''' size. Otherwise it needs a chosen tower size, and with neither the list stays disabled.
	''' </summary>
	Public Sub Load_Patterns()

		Dim BaseName As String
		Dim AddItem As Boolean
		Dim tempstr As String

		' Clear select pattern
		lbPatterns.Items.Clear()
		PatternSelected = False

		' Reset all the labels
		Show_description(cbAntennaType.Text)
		Clear_Labels()

		' Populate Patterns listbox

		If GraphicsRoutines.IsaPoleMount Then
			cbTowerSize.Items.Clear()
			TowerSizeSelected = False
			CurrentMountStyleFolder = CurrentFreqFolder & "\" & cbMountStyle.Text
			CurrentPatternFolder = CurrentMountStyleFolder
		ElseIf TowerSizeSelected Then 
			CurrentPatternFolder = CurrentMountStyleFolder & "\" & cbTowerSize.Text
		End If


		If GraphicsRoutines.IsaPoleMount Or TowerSizeSelected Then
            Dim colFiles As String() = System.IO.Directory.GetFiles(CurrentPatternFolder)
			If colFiles.Length > 0 Then
				For Each TempFile As String In colFiles
					' Cutting four characters removes the polarisation letter along with the .AZ
					' extension, so NAMEH.AZ and NAMEV.AZ both give NAME. The duplicate check then
					' keeps one entry, and Plot_Patterns adds the letters back.
					TempFile = System.IO.Path.GetFileName(TempFile)
					' Remove the extension
					BaseName = Mid(TempFile, 1, Len(TempFile) - 4)

					' Does the item already exist?
					AddItem = True
					' The comparison ignores case and surrounding spaces, and the whole list is
					' scanned again for each file.
					For Each tempstr In lbPatterns.Items
						If UCase(Trim(tempstr)) = UCase(Trim(BaseName)) Then
							AddItem = False
						End If
					Next tempstr

					If AddItem Then
						lbPatterns.Items.Add(BaseName)
					End If

				Next TempFile
			Else
				' An empty folder returns before the list is enabled, so nothing can be selected
				' from it.
				MsgBox("Error: Could Not Locate Pattern Data" & vbCrLf & vbCrLf & CurrentPatternFolder)
				Return
			End If

			lbPatterns.Enabled = True
		Else
			lbPatterns.Enabled = False
		End If

	End Sub

	''' <summary>
	''' Used for non-pole mounts: every subfolder of the mount-style folder becomes a tower size,
	''' and the pattern list is cleared so that a pattern must be picked again after a tower size.
	''' </summary>
	Public Sub Load_TowerSize()

		Dim tempfolder As String

		' Reset all the labels
		txtPoleDiameter.Text = ""

		' Populate Tower Size listbox
		cbTowerSize.Items.Clear()
		TowerSizeSelected = False

		' ...and clear the patterns
		lbPatterns.Enabled = False
		lbPatterns.Items.Clear()
		PatternSelected = False

		Show_description(cbAntennaType.Text)
		Clear_Labels()

		If GraphicsRoutines.IsaPoleMount = False Then
			CurrentMountStyleFolder = CurrentFreqFolder & "\" & cbMountStyle.Text
            Dim colFiles() As String = System.IO.Directory.GetDirectories(CurrentMountStyleFolder)
			If colFiles.Length > 0 Then
				For Each TempDir As String In colFiles
					tempfolder = System.IO.Path.GetFileName(TempDir)
					cbTowerSize.Items.Add(tempfolder)
				Next TempDir
			Else
				MsgBox("Error: Could Not Locate Tower Size Data" & vbCrLf & vbCrLf & CurrentMountStyleFolder)
				Return
			End If

			cbTowerSize.Enabled = True
		Else
			cbTowerSize.Enabled = False
		End If

	End Sub

	''' <summary>
	''' Loads the H and V files for the selected name. Only when both succeed does it rescale them,
	''' mark the pattern selected, hide the antenna description box and redraw. A missing file and a
	''' file that FillAzimData rejects are reported the same way, naming the polarisation that
	''' failed.
	''' </summary>
	Public Sub Plot_Patterns()

		' Read the patterns
		Dim filename As String
		' The pattern counts as selected again only once both files load.
		PatternSelected = False
		filename = CurrentPatternFolder & "\" & CStr(lbPatterns.SelectedItem) & "H.AZ"
		If System.IO.File.Exists(filename) Then
			HPattOK = FillAzimData(filename, HpolArray, HGain)
		Else
			HPattOK = False
		End If

		filename = CurrentPatternFolder & "\" & CStr(lbPatterns.SelectedItem) & "V.AZ"
		If System.IO.File.Exists(filename) Then
			VPattOK = FillAzimData(filename, VpolArray, VGain)
		Else
			VPattOK = False
		End If

		If HPattOK And VPattOK Then
			' This must follow both loads, because the scale factors use the HGain and VGain
			' values read from the files.
			Renormalize(HpolArray, VpolArray)
            PatternSelected = True
            gbDCRM.Visible = False
			
			pnlPattern.Invalidate()
			Fill_Labels(CStr(lbPatterns.SelectedItem))
        ElseIf Not HPattOK And Not VPattOK Then
            MsgBox("Patterns Not Found")
        ElseIf Not HPattOK Then
            MsgBox("Horizontal Polarization Pattern Not Found")
        ElseIf Not VPattOK Then
            MsgBox("Vertical Polarization Pattern Not Found")
        End If
	End Sub

	''' <summary>
	''' Scales each relative-field array so that its peak equals the square root of its gain, then
	''' stores the dB value in column 1. For a gain of 4 and a file peak of 0.5, the scale is 1/(0.5
	''' × 0.5) = 4, so the peak becomes 2.0 and its dB entry 20·log10(2) ≈ 6.02, matching
	''' 10·log10(4). Both loops run to 360 inclusive, which covers the closing point that
	''' FillAzimData copies from angle 0.
	''' </summary>
	Public Sub Renormalize(ByRef HpolArray(,) As Double, ByRef VpolArray(,) As Double)

		' Create two new arrays based on relative field
		' and calculated gain as well as create MaxRF to
		' be used in graphics routines

		Dim Angle As Integer
		Dim VScale As Double
		Dim HScale As Double
		Dim MaxVpol As Double
		Dim MaxHpol As Double
		Dim InvSqrtVGain As Double
		Dim InvSqrtHGain As Double

		' First find maximum RF amplitude along each axis
       
        For Angle = 0 To 360

            If VpolArray(Angle, 0) > MaxVpol Then
                MaxVpol = VpolArray(Angle, 0)
            End If

            If HpolArray(Angle, 0) > MaxHpol Then
                MaxHpol = HpolArray(Angle, 0)
            End If

        Next Angle

		' Find the expected peak field based on the gain
        InvSqrtHGain = 1.0 / System.Math.Sqrt(HGain)
        InvSqrtVGain = 1.0 / System.Math.Sqrt(VGain)

        ' Works out to sqrt(gain) / peak, because InvSqrt?Gain holds 1 / sqrt(gain).
        VScale = 1.0 / (MaxVpol * InvSqrtVGain)
        HScale = 1.0 / (MaxHpol * InvSqrtHGain)


		' Fill the RF and dB arrays with relative rf values
		' and log values respectively, at the same time
		' creating the scaled polarization arrays
		For Angle = 0 To 360

			' Renormalize and take the dB value

			HpolArray(Angle, 0) = HpolArray(Angle, 0) * HScale
			' Field values use 20·log10, so a zero entry gives negative infinity in column 1.
			HpolArray(Angle, 1) = 20 * System.Math.Log10(HpolArray(Angle, 0))

			VpolArray(Angle, 0) = VpolArray(Angle, 0) * VScale
			VpolArray(Angle, 1) = 20 * System.Math.Log10(VpolArray(Angle, 0))

		Next Angle

        ' Each scaled peak equals the square root of its gain, so MaxRF is the larger of the two
        ' roots and gives one common scale for both traces.
        MaxRF = System.Math.Max(HScale * MaxHpol, VScale * MaxVpol)

	End Sub

    ''' <summary>
    ''' Reads an azimuth file with Visual Basic's sequential Input, which returns one comma- or
    ''' line-delimited field per call. The header must give two fields, the second starting with the
    ''' drawing label, then the Gain: label and its value, then Calculated or Measured. For a
    ''' missing item the user is asked: Cancel closes the file and returns False, while OK reads on.
    ''' The gain comes back through the ByRef parameter.
    ''' </summary>
    Public Function FillAzimData(ByRef AzFileName As String, ByRef AzimArray(,) As Double, ByRef Gain As Double) As Boolean

        Dim FileNum As Integer
        ' FreeFile hands out a file number that is not in use, and every return path below closes
        ' it.
        FileNum = FreeFile()


        Dim i As Integer
        Dim TempStr As String
        Dim TempStr2 As String

        FileOpen(FileNum, AzFileName, OpenMode.Input)


        TempStr = ""


        Input(FileNum, TempStr)
        Input(FileNum, TempStr)

        If Mid(TempStr, 1, 26) <> "Azimuth Pattern Drawing #:" Then

            If MsgBox("Drawing # Not Present", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                FileClose(FileNum)
                Return False
            End If

        End If

        Input(FileNum, TempStr)
        If TempStr <> "Gain:" Then

            If MsgBox(" Gain Not Present", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                FileClose(FileNum)
                Return False
            End If

        Else
            ' When the label is absent and the user continues, Gain keeps the value it had on
            ' entry.
            Input(FileNum, TempStr)
            Gain = Val(TempStr)

        End If

        Input(FileNum, TempStr)
        If TempStr <> "Calculated" And TempStr <> "Measured" Then
            If MsgBox(" Calculated/Measured Not Present", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                FileClose(FileNum)
                Return False
            End If

        End If

        TempStr2 = ""

        ' Each data row holds three fields; only the middle one, the field value, is kept in
        ' column 0, filling the indices from 0 upward.
        While Not EOF(FileNum)

            Input(FileNum, TempStr2)
            Input(FileNum, AzimArray(i, 0))
            Input(FileNum, TempStr2)

            i = i + 1
        End While

        ' Exactly 360 rows are required, one per degree, and any other count is rejected.
        If i <> 360 Then
            MsgBox("Wrong Number of Data Points." & vbCrLf & vbCrLf & 360 & " Expected" & vbCrLf & i & " Found")
            FileClose(FileNum)
            Return False
        End If

        ' Index 360 repeats angle 0 so that a plotted trace closes on itself and Renormalize can
        ' loop 0 To 360.
        AzimArray(360, 0) = AzimArray(0, 0)


        FileClose(FileNum)


        Return True

    End Function

    ''' <summary>
    ''' Sets the heading from the type name and shows the description box, which Plot_Patterns hides
    ''' once a pattern is drawn. Matching is exact and case-sensitive, and any other name keeps the
    ''' previous feature text.
    ''' </summary>
    Public Sub Show_description(ByRef AntennaType As String)
        lblDCR.Text = AntennaType & " Antenna"
        gbDCRM.Visible = True
        If AntennaType = "DCRC" Then
            lblDCRFeatures.Text = My.Resources.DCRC
        ElseIf AntennaType = "DCRM" Then
            lblDCRFeatures.Text = My.Resources.DCRM
        ElseIf AntennaType = "DCRH" Then
            lblDCRFeatures.Text = My.Resources.DCRH
        ElseIf AntennaType = "DCRT" Then
            lblDCRFeatures.Text = My.Resources.DCRT
        End If
    End Sub

    
	''' <summary>
	''' A non-blank type enables the frequency box and hides the disclaimer; in either case
	''' Load_MountStyle rebuilds everything downstream.
	''' </summary>
	Private Sub cbAntennaType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAntennaType.SelectedIndexChanged
		If Trim(cbAntennaType.Text) <> "" Then
			AntennaTypeSelected = True
            Call Show_description(Trim(UCase(cbAntennaType.Text)))
            gbDisclaimer.Visible = False
            cbFreq.Enabled = True
		Else
			AntennaTypeSelected = False
		End If

		Load_MountStyle()

        pnlPattern.Invalidate()

	End Sub

	Private Sub cbFreq_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbFreq.SelectedIndexChanged
		FreqSelected = (Trim(cbFreq.Text) <> "")

		' A new frequency can map to a different frequency folder, so the mount styles are
		' rebuilt.
		Load_MountStyle()
		pnlPattern.Invalidate()
	End Sub

	''' <summary>
	''' Resets the mount style, tower size and pattern state. Then, when both a type and a frequency
	''' are chosen, it picks the frequency folder nearest the chosen frequency and lists that
	''' folder's subfolders as mount styles. Val reads only the leading number, so "100.3 MHz" gives
	''' 100.3 and a folder named 98.1 gives 98.1.
	''' </summary>
	Public Sub Load_MountStyle()

        ' Clear the tower size listbox
        cbMountStyle.Items.Clear()
        cbTowerSize.Items.Clear()
        cbTowerSize.Enabled = False
        TowerSizeSelected = False

        ' ...and clear the patterns
        lbPatterns.Enabled = False
        lbPatterns.Items.Clear()
        PatternSelected = False

        ' Reset all the labels
        Clear_Labels()
        Show_description(cbAntennaType.Text)


        ' Get base folder
        Dim Freq As Double
        Freq = Val(cbFreq.Text)
        Dim BaseFolder As String = My.Application.Info.DirectoryPath & "\data\" & cbAntennaType.Text

        If FreqSelected And AntennaTypeSelected Then

            ' Get a list of freq folders from main folder
            Dim FreqChoices() As String = System.IO.Directory.GetDirectories(BaseFolder)
            ' Full paths and their numeric values are kept in parallel arrays, so the index
            ' returned by Get_Freq_Folder selects the path.
            Dim FreqFolderArray() As String = New String(FreqChoices.Length - 1) {}
            Dim FreqValue(FreqChoices.Length - 1) As Double

            If FreqChoices.Length > 0 Then
                Dim intCounter As Integer
                Dim tempstr As String
                Dim tempstr2 As String

                intCounter = 0

                For Each tempstr In FreqChoices
                    FreqFolderArray(intCounter) = tempstr

                    tempstr2 = System.IO.Path.GetFileName(tempstr)
                    FreqValue(intCounter) = Val(tempstr2)

                    intCounter = intCounter + 1

                Next tempstr
            Else
                MsgBox("Error: Could Not Locate Frequency Data" & vbCrLf & vbCrLf & BaseFolder)
                Return
            End If

            'Find the closest frequency
            CurrentFreqFolder = FreqFolderArray(Get_Freq_Folder(FreqValue, Freq))

            Dim MountStyleChoices() As String = System.IO.Directory.GetDirectories(CurrentFreqFolder)

            If MountStyleChoices.Length > 0 Then
                For Each TempMount As String In MountStyleChoices
                    Dim tempFolder As String
                    tempFolder = System.IO.Path.GetFileName(TempMount)
                    cbMountStyle.Items.Add(tempFolder)
                Next TempMount

            Else
                MsgBox("Error: Could Not Locate Mount Style Data" & vbCrLf & vbCrLf & CurrentFreqFolder)
                Return
            End If
            
            cbMountStyle.Enabled = True

        Else
            cbMountStyle.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Returns the index of the value closest to TheFreq. The first element always seeds the
    ''' minimum, and a later one wins only when strictly closer, so ties go to the earlier index.
    ''' With 88.1, 98.1 and 107.9 and a target of 100.3, the distances are 12.2, 2.2 and 7.6, giving
    ''' index 1.
    ''' </summary>
    Public Function Get_Freq_Folder(ByRef FreqChoices() As Double, ByVal TheFreq As Double) As Integer

        Dim ElementMax, FreqCounter As Integer
        Dim ElementCounter As Integer
        Dim FreqDiff As Double
        Dim MinimumValue As Double

        ElementMax = UBound(FreqChoices)

        For FreqCounter = 0 To ElementMax

            FreqDiff = System.Math.Abs(TheFreq - FreqChoices(FreqCounter))

            If FreqDiff < MinimumValue Or FreqCounter = 0 Then
                MinimumValue = FreqDiff
                ElementCounter = FreqCounter
            End If

        Next FreqCounter

        Get_Freq_Folder = ElementCounter

    End Function

    Private Sub cbMountStyle_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbMountStyle.SelectedIndexChanged
        ' Any mount style whose name contains POLE, in any case, counts as a pole mount and skips
        ' the tower size step.
        IsaPoleMount = InStr(1, UCase(cbMountStyle.Text), "POLE") <> 0
        cbTowerSize.Enabled = Not IsaPoleMount
        txtPoleDiameter.Enabled = IsaPoleMount
        lblPoleDiameter.Enabled = IsaPoleMount
        If IsaPoleMount = True Then
            Load_Patterns()
        Else
            Load_TowerSize()
        End If

        pnlPattern.Invalidate()
    End Sub

	Private Sub cbTowerSize_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbTowerSize.SelectedIndexChanged

		' Load_Patterns lists files only when this flag is true or the mount is a pole mount.
		TowerSizeSelected = (Trim(cbTowerSize.Text) <> "")

		Load_Patterns()
		pnlPattern.Invalidate()
	End Sub

	Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

		' When the window is maximized only the flag is written, so the last saved normal size and
		' position are kept for the next start.
		If SavedStateregKey Is Nothing Then
			SavedStateregKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RegistryRoot + "\\SavedState")
		End If

		If WindowState = FormWindowState.Maximized Then
            SavedStateregKey.SetValue("Maximized", True)
        Else
            SavedStateregKey.SetValue("Width", Width)
            SavedStateregKey.SetValue("Height", Height)
            SavedStateregKey.SetValue("X", Location.X)
            SavedStateregKey.SetValue("Y", Location.Y)
            SavedStateregKey.SetValue("Maximized", False)
        End If

	End Sub

    Private Sub FrmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Set up the Application icon.

        Me.Icon = My.Resources.FM_Pattern_Viewer_Icon

		' Read and configure saved state
		If SavedStateregKey Is Nothing Then
			SavedStateregKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RegistryRoot + "\\SavedState")
		End If

		' A missing value reads as Nothing, which CBool turns into False, so a first run keeps the
		' designer size.
		If CBool(SavedStateregKey.GetValue("Maximized")) Then
			WindowState = System.Windows.Forms.FormWindowState.Maximized
		Else
			' The defaults are the current values as strings, so after CInt an absent entry leaves
			' that size or position unchanged.
			Width = CInt(SavedStateregKey.GetValue("Width", Width.ToString))
			Height = CInt(SavedStateregKey.GetValue("Height", Height.ToString))
            Location = New System.Drawing.Point(CInt(SavedStateregKey.GetValue("X", Location.X.ToString)), CInt(SavedStateregKey.GetValue("Y", Location.Y.ToString)))
            ' Mono places a CenterScreen window after Load, which would move it off the saved place.
            StartPosition = FormStartPosition.Manual
        End If

		' The stored mode sets the menu caption at start, and the menu handler then turns the
		' option on without asking for the passcode.
		SalesPersonMode = CBool(SavedStateregKey.GetValue("SPM"))
		If SalesPersonMode Then
			SupressPrintoutWarningToolStripMenuItem.Text = "Supress Printout Remarks"
		End If

		Dim BaseDir As String

		Dim colFiles As String() = New String(0) {""}

        ' Check the data folder; on error, notify and close.

        Try
            colFiles = System.IO.Directory.GetDirectories(My.Application.Info.DirectoryPath & "\data\")
        Catch
            CloseWithError("Error: Could Not Locate Data Directory" & vbCrLf & vbCrLf & My.Application.Info.DirectoryPath & "\data\")
        End Try

        ' Each subfolder of data becomes an antenna type, and Load_MountStyle reuses its name as a
        ' path segment.
        If colFiles.Length > 0 Then

            Dim tempfolder As String

            For Each BaseDir In colFiles
                tempfolder = System.IO.Path.GetFileName(BaseDir)
                cbAntennaType.Items.Add(tempfolder)
            Next BaseDir

        Else
            CloseWithError("Error: Could Not Locate Antenna Data" & vbCrLf & vbCrLf & My.Application.Info.DirectoryPath & "\data\")
        End If

        Dim TempIndex As Double
        Dim TempFreq As Double
        ' Starts one step below the band so that the first item is 88.1; 100 steps of 0.2 end at
        ' 107.9. Repeated addition drifts slightly, which the 0.0 format hides.
        TempFreq = 87.9
        For TempIndex = 1 To 100
            TempFreq = TempFreq + 0.2
            cbFreq.Items.Add((TempFreq).ToString("0.0") & " MHz")
        Next

        Load_ElPatt()

        ' The gain labels take the colours GraphicsRoutines exposes for the H and V patterns, so
        ' each number matches its curve.
        lblHGain.ForeColor = GraphicsRoutines.HPattColor
        txtHGain.ForeColor = GraphicsRoutines.HPattColor

        txtHGainDB.ForeColor = GraphicsRoutines.HPattColor

        lblVGain.ForeColor = GraphicsRoutines.VPattColor
        txtVGain.ForeColor = GraphicsRoutines.VPattColor

        txtVGainDB.ForeColor = GraphicsRoutines.VPattColor

    End Sub

    Private Sub CloseWithError(ByVal ErrorText As String)
        ' Shows the message with a fixed caption and then closes the form.
        MsgBox(ErrorText, , "FM Pattern Viewer error")
        Me.Close()
    End Sub

    Private Sub lbPatterns_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lbPatterns.SelectedIndexChanged

		' Clearing the list raises a change with no selection, which is ignored here.
		If Not (lbPatterns.SelectedItem Is Nothing) Then
			Plot_Patterns()
        End If

    End Sub

    Public Sub MnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MnuExit.Click
        Me.Close()
    End Sub
		
	Public Sub MnuExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MnuExport.Click

		If PatternSelected Then
			frmExport.ShowDialog()
		Else
			MsgBox("Please select patterns first.")
		End If

	End Sub

	Public Sub MnuHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MnuHelp.Click
		Dim HelpFileName As String
		HelpFileName = "FMPV_HowToUse.chm"
		Try
			' A bare file name is resolved by the shell, so the help file has to be found from the
			' working directory.
			' Mono on Unix finds xdg-open for a document but never runs it, so the file is handed to it.
			If Environment.OSVersion.Platform = PlatformID.Unix AndAlso System.IO.File.Exists(HelpFileName) Then
				System.Diagnostics.Process.Start("xdg-open", HelpFileName)
			Else
				' Elsewhere, or when the file is not in the working directory, the bare name goes
				' to Process.Start, and any failure lands in the Catch.
				System.Diagnostics.Process.Start(HelpFileName)
			End If
		Catch
			MsgBox("Could not open the help file " & HelpFileName, , "File not found")
		End Try

	End Sub

    Public Sub MnuPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MnuPrint.Click
        If PatternSelected Then
            If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Mono's preview leaves its controller on the document: the printer's is put back here.
                PrintDocument1.PrintController = New PrintControllerWithStatusDialog(New System.Drawing.Printing.StandardPrintController())
                PrintDocument1.Print()
            End If
        Else
            MsgBox("Please select patterns first.")
        End If
    End Sub

    Private Sub pnlPattern_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles pnlPattern.Paint

        ' Nothing is drawn until a pattern is loaded, so until then the panel keeps its own
        ' background.
        If PatternSelected Then

            eventArgs.Graphics.Clear(System.Drawing.Color.White)

            Dim Rotation As Integer = 0
            If cbEnableRotation.Checked Then
                ' The rotation is rounded to whole degrees for drawing, while the angle text uses
                ' the exact value.
                Rotation += System.Convert.ToInt32(numRotationAngle.Value)
            End If
            GraphicsRoutines.DrawAzim(pnlPattern.ClientRectangle, eventArgs.Graphics, Rotation, rbComposite.Checked, 0)

        End If

	End Sub

	Private Sub FrmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		pnlPattern.Invalidate()
	End Sub

	Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
		PrintedPages = 0
	End Sub

	Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

		Dim Rotation As Integer = 0
		If cbEnableRotation.Checked Then
			Rotation += System.Convert.ToInt32(numRotationAngle.Value)
		End If

		' Pages 0 and 1 always print; pages 2 and 3 follow only when the composite option is
		' checked, so a job has two or four pages.
		Select Case PrintedPages
			Case 0
				GraphicsRoutines.PrintAzimuth(e, Rotation, False)
				e.HasMorePages = True
			Case 1
				GraphicsRoutines.PrintTabulations(e, Rotation, False)
                e.HasMorePages = rbComposite.Checked
			Case 2
				GraphicsRoutines.PrintAzimuth(e, Rotation, True)
				e.HasMorePages = True
			Case 3
				GraphicsRoutines.PrintTabulations(e, Rotation, True)
				e.HasMorePages = False
		End Select
		PrintedPages += 1
	End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        If PatternSelected Then
            ' Mono would preview through a print's status dialog controller left on the document.
            PrintDocument1.PrintController = Nothing
            PrintPreviewDialog1.ShowDialog()
        Else
            MsgBox("Please select patterns first.")
        End If
    End Sub

    Private Sub MnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAbout.Click
        frmAbout.ShowDialog()
    End Sub

    Private Sub TxtCall_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtCall.Leave
        ' The text is upper-cased when focus leaves the box.
        TxtCall.Text = UCase(TxtCall.Text)
    End Sub

    Private Sub PrintDocument1_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles PrintDocument1.QueryPageSettings
        ' Every page is forced to portrait, whatever the printer dialog chose.
        e.PageSettings.Landscape = False
    End Sub

    Private Sub IntroductionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntroductionToolStripMenuItem.Click
        Dim HelpFileName As String
        HelpFileName = "FMPV_Intro.chm"
        Try
            ' Mono on Unix finds xdg-open for a document but never runs it, so the file is handed to it.
            If Environment.OSVersion.Platform = PlatformID.Unix AndAlso System.IO.File.Exists(HelpFileName) Then
                System.Diagnostics.Process.Start("xdg-open", HelpFileName)
            Else
                System.Diagnostics.Process.Start(HelpFileName)
            End If
        Catch
            MsgBox("Could not open the Intro file " & HelpFileName, , "File not found")
        End Try
    End Sub

    ''' <summary>
    ''' A checked item turns off freely. Turning it on needs either the saved mode or the correct
    ''' passcode, which is then stored under the SPM value so later runs skip the prompt. An empty
    ''' or cancelled prompt shows no message.
    ''' </summary>
    Private Sub SupressPrintoutWarningToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupressPrintoutWarningToolStripMenuItem.Click
        ' Allow or disallow the first printout warning

        If SupressPrintoutWarningToolStripMenuItem.Checked Then
            ' sales person turning this thing off...
            SupressPrintoutWarningToolStripMenuItem.Checked = False
        ElseIf SalesPersonMode Then
            ' already turned on, don't call back
            SupressPrintoutWarningToolStripMenuItem.Checked = True
        Else
            Dim strPass As String
            strPass = InputBox("This option is only available for Northwind sales personnel.  Please enter passcode.", "Passcode Required", "")
            If strPass = "FMSales" Then
                ' Save the fact so we don't have to call back...
                SavedStateregKey.SetValue("SPM", True)
                SupressPrintoutWarningToolStripMenuItem.Checked = True
                SalesPersonMode = True
                SupressPrintoutWarningToolStripMenuItem.Text = "Supress Printout Remarks"
            ElseIf strPass <> "" Then
                MsgBox("Incorrect passcode")
            End If
        End If
    End Sub

    Private Sub cbEnableRotation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEnableRotation.CheckedChanged
        ' Both rotation inputs follow the checkbox, and the angle text and panel refresh so the
        ' change shows at once.
        numRotationAngle.Enabled = cbEnableRotation.Checked
        tbRotation.Enabled = cbEnableRotation.Checked
        SetPatternAngle()
        pnlPattern.Invalidate()
    End Sub

    Private Sub tbRotation_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRotation.Scroll
        If Not bChangingRotationValue Then
            ' The trackbar counts in 10-degree steps, so position 9 sets 90.
            numRotationAngle.Value = tbRotation.Value * 10
        End If
    End Sub

    Private Sub numRotationAngle_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numRotationAngle.ValueChanged
        bChangingRotationValue = True
        ' The exact value is divided by 10 and converted to the trackbar's integer, so 47 moves it
        ' to position 5.
        tbRotation.Value = numRotationAngle.Value / 10
        bChangingRotationValue = False
        SetPatternAngle()
        pnlPattern.Invalidate()
    End Sub

    ''' <summary>
    ''' One handler serves both display-mode buttons, because a change in either one only needs a
    ''' repaint.
    ''' </summary>
    Private Sub rbComposite_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbComposite.CheckedChanged, rbRelativeField.CheckedChanged
        pnlPattern.Invalidate()
    End Sub
End Class
