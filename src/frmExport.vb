' Export dialog that writes the horizontal and vertical pattern arrays, sampled once per degree
' over indexes 0 to 360, to one file per selected polarization. btnOK_Click validates the choices
' and builds full paths from the folder and the names that Set_FileName shows in the labels. It
' then fills the export arrays through Renormalize_Export and calls the writer for the chosen
' format. For the custom format, Save_Custom validates the ranges into the form's angle fields.
' Save_Pattern then samples each range with Do_Array, optionally adds turning points from
' Do_MaxMin, merges everything in angle order and writes one "angle,value" line per point. The
' Leave handlers snap typed angles and increments to the MinInc grid before validation reads them.
Option Strict Off
Option Explicit On

Friend Class frmExport
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Range bounds and increments in degrees. Save_Custom fills them from the text boxes and
	''' Save_Pattern reads them, so Save_Custom must run first; the range 2 values are parsed even
	''' when only one range is used.
	''' </summary>
	Private R2MaxAng As Double
	Private R1Inc As Double
	Private R1MinAng As Double
	Private R1MaxAng As Double
	Private R2MinAng As Double
	Private R2Inc As Double
	''' <summary>
	''' Angles double as indexes into the 361-entry pattern arrays: with MinAng 0 and MinInc 1, an
	''' angle in degrees equals its index. The typed range limit is 359 even though index 360
	''' exists.
	''' </summary>
	Const MinAng As Integer = 0
	Const MaxAng As Integer = 359
	Const MinInc As Integer = 1
	''' <summary>
	''' Form heights for the compact layout and for the layout that shows the custom-range group.
	''' </summary>
	Const fmpvHeightNotCustom As Integer = 251
	Const fmpvHeightCustom As Integer = 415
	
	''' <summary>
	''' Fills the export arrays that Save_Pattern reads, so btnOK_Click calls it before any writer.
	''' When renormalizing, each polarization is scaled by its own peak so that peak becomes 1: a
	''' horizontal peak of 0.5 gives a factor of 2, turning 0.25 into 0.5. The peak search starts
	''' from 0, so if every value is zero or negative the factor is 1/0, which is positive infinity
	''' for a Double.
	''' </summary>
	Sub Renormalize_Export()
		Dim HMax As Double
		Dim VMax As Double
		Dim renormalizeH As Double
		Dim renormalizeV As Double
		Dim j As Integer
		Dim i As Integer
		
		'find the maximums
		If cbRenormalize.CheckState = System.Windows.Forms.CheckState.Checked Then
			' Only column 0 of the two-dimensional source arrays is read, over all 361 entries.
			For j = 0 To 360
				If VpolArray(j, 0) > VMax Then VMax = VpolArray(j, 0)
				If HpolArray(j, 0) > HMax Then HMax = HpolArray(j, 0)
			Next j
		
			renormalizeH = 1 / HMax
			renormalizeV = 1 / VMax
		
			For i = 0 To 360
				ExportHpolArray(i) = HpolArray(i, 0) * renormalizeH
				ExportVpolArray(i) = VpolArray(i, 0) * renormalizeV
			Next i
		Else
			For i = 0 To 360
				ExportHpolArray(i) = HpolArray(i, 0)
				ExportVpolArray(i) = VpolArray(i, 0)
			Next i
		End If
		
	End Sub
	
	''' <summary>
	''' Val reads the leading number of each box, so empty or non-numeric text becomes 0. Each
	''' failed check shows a message and returns before anything is written.
	''' </summary>
	Sub Save_Custom()
		R1MinAng = Val(txtRange1Min.Text)
		R1MaxAng = Val(txtRange1Max.Text)
		R1Inc = Val(txtRange1Increment.Text)
		R2MinAng = Val(txtRange2Min.Text)
		R2MaxAng = Val(txtRange2Max.Text)
		R2Inc = Val(txtRange2Increment.Text)
		
		' Range 1 needs 0 <= min < max <= 359; equal bounds are rejected.
		If R1MinAng < MinAng Or R1MaxAng > MaxAng Or R1MinAng >= R1MaxAng Then
			MsgBox("Invalid Range: Range 1")
			Exit Sub
		End If
		
		' The increment must be a positive whole multiple of MinInc. CShort rounds, so 2.5 becomes
		' 2, differs from 2.5 and is rejected, while 3 passes.
		If R1Inc / MinInc <> CShort(R1Inc / MinInc) Or R1Inc <= 0 Then
			MsgBox("Invalid Increment: Range 1")
			Exit Sub
		End If
		
		' Range 2 is checked only when two ranges are requested; otherwise Save_Pattern ignores
		' its values.
		If (R2MinAng < MinAng Or R2MaxAng > MaxAng Or R2MinAng >= R2MaxAng) And cbSpecifyTwoRanges.CheckState = System.Windows.Forms.CheckState.Checked Then
			MsgBox("Invalid Range: Range 2")
			Exit Sub
		End If
		
		If (R2Inc / MinInc <> CShort(R2Inc / MinInc) Or R2Inc <= 0) And cbSpecifyTwoRanges.CheckState = System.Windows.Forms.CheckState.Checked Then
			MsgBox("Invalid Increment: Range 2")
			Exit Sub
		End If
		
		Save_Pattern()
		
	End Sub
	
	''' <summary>
	''' Finds the turning points of RField between Min and Max and stores their values and angles in
	''' MaxMinFld and MaxMinAng in ascending order. On return NUM is the index of the last entry, so
	''' -1 means none found. This is the same last-index convention Save_Pattern uses for its
	''' sources. The caller gives each output array (Max - Min) / MinInc + 2 slots, leaving room for
	''' the sentinel after the last entry.
	''' </summary>
	Sub Do_MaxMin(ByRef RField() As Double, ByRef max As Double, ByRef Min As Double, ByRef MaxMinFld() As Double, ByRef MaxMinAng() As Double, ByRef NUM As Integer)
		
		Dim SLOPE As Integer
		Dim StartPos As Integer
		Dim Width As Integer
		Dim EndPos As Integer
		Dim oldslope As Integer
		Dim i As Integer
		Dim F As Double
		Dim P As Double
		
		NUM = 0
		' Range bounds become array indexes; with MinAng 0 and MinInc 1, an angle of 40 is index
		' 40.
		StartPos = CShort((Min - MinAng) / MinInc)
		EndPos = CShort((max - MinAng) / MinInc)
		
		'look back from the start of the range for the first non-level slope
		i = StartPos
		' Walks back from StartPos to find the direction in which the data approaches the range,
		' so a peak or dip sitting exactly at Min is still recognised. When a non-level step is
		' found, i ends one index before it, and the main loop re-reads that step on its way into
		' the range. The loop does not run when StartPos is 0.
		Do Until SLOPE <> 0 Or i = 0
			SLOPE = Math.Sign(RField(i) - RField(i - 1))
			i = i - 1
		Loop
		'if everything before is level, start at the beginning of the range
		If SLOPE = 0 Then i = StartPos
		'load previous slope
		oldslope = SLOPE
		
		'find maxs and mins
		Do While i < EndPos
			i = i + 1
			SLOPE = Math.Sign(RField(i) - RField(i - 1))
			'count width of level areas
			If SLOPE = 0 And oldslope <> 0 Then
				Width = 1
				'increment i and count while slope is zero
				Do While SLOPE = 0 And i < MaxAng
					i = i + 1
					Width = Width + 1
					SLOPE = Math.Sign(RField(i) - RField(i - 1))
				Loop 
				'adjust position to center of level area
				If SLOPE <> oldslope And SLOPE <> 0 Then
					P = i - Width / 2 - 0.5
					F = Math.Round(P * MinInc + MinAng, 3)
					If F <= max And F >= Min Then
						' RField(i - 1) is the last point of the plateau and holds the plateau's
						' value.
						MaxMinFld(NUM) = RField(i - 1)
						MaxMinAng(NUM) = F
						NUM = NUM + 1
					End If
				End If
			Else
				' A sharp reversal: for values 1,3,2 at indexes 4 to 6, oldslope is +1 and the
				' slope at i = 6 is -1, so index 5 is recorded with value 3. oldslope is 0 only
				' while no direction is known, so the first non-level step sets the direction
				' without recording anything.
				If SLOPE <> oldslope And oldslope <> 0 Then
					MaxMinFld(NUM) = RField(i - 1)
					MaxMinAng(NUM) = (i - 1)
					NUM = NUM + 1
				End If
			End If
			'load slope for next pass
			oldslope = SLOPE
		Loop
		' Turns the count into the index of the last entry.
		NUM = NUM - 1
		
	End Sub
	
	''' <summary>
	''' Samples RField from Min to Max every Inc degrees, storing each index as the angle in Ag and
	''' its value in Fld, starting at slot 0. Max is included only if it falls on the step: Min 10,
	''' Max 50, Inc 15 yields 10, 25 and 40. The caller sizes both arrays to Int((Max - Min) / Inc)
	''' + 2, one slot more than the samples, for the sentinel.
	''' </summary>
	Sub Do_Array(ByRef RField() As Double, ByRef max As Double, ByRef Min As Double, ByRef Inc As Double, ByRef Ag() As Double, ByRef Fld() As Double)
		Dim IntInc As Integer
		Dim IntMin As Integer
		Dim IntMax As Integer
		Dim i As Integer
		Dim n As Integer
		
		' With Option Strict Off these Double-to-Integer assignments round to the nearest whole
		' number, ties to even, so an off-grid value moves to the nearest grid point.
		IntInc = Inc / MinInc
		IntMin = (Min - MinAng) / MinInc
		IntMax = (max - MinAng) / MinInc
		
		For i = IntMin To IntMax Step IntInc
			Ag(n) = i
			Fld(n) = RField(i)
			n = n + 1
		Next
	End Sub
	
	''' <summary>
	''' Writes the custom-format file for each selected polarization from the export arrays, using
	''' the ranges stored by Save_Custom. Each polarization builds up to four ascending sources:
	''' range 1 samples, range 2 samples and the turning points of each range. These are merged into
	''' one ascending list and written. Each source's size is kept as its last index (R1M, R2M and
	''' the _MinMax counts), with -1 for an unused source.
	''' </summary>
	Sub Save_Pattern()
		Dim i As Integer
		Dim R1A() As Double
		Dim R1F() As Double
		Dim R2A() As Double
		Dim R2F() As Double
		Dim R1A_MinMax() As Double
		Dim R1F_MinMax() As Double
		Dim R2A_MinMax() As Double
		Dim R2F_MinMax() As Double
		Dim j As Integer
		Dim R1 As Integer
		Dim R2 As Integer
		Dim R1MinMax As Integer
		Dim R2MinMax As Integer
		Dim R1M As Integer
		Dim R2M As Integer
		Dim R1M_MinMax As Integer
		Dim R2M_MinMax As Integer
		Dim NextAngle As Double
		Dim FieldValue As Double
		Dim Steps As Double
		Dim RField() As Double
		Dim AngleMiscList() As Double
		Dim FLDMiscList() As Double
		Dim filename As String
		Dim IncludeMaxMin As Boolean
		Dim SpecifyTwoRanges As Boolean
		
		ReDim FLDMiscList(0)
		FLDMiscList(0) = 0
		ReDim RField(360)
		
		If cbIncludeMaxMin.CheckState = System.Windows.Forms.CheckState.Checked Then IncludeMaxMin = True Else IncludeMaxMin = False
		If cbSpecifyTwoRanges.CheckState = System.Windows.Forms.CheckState.Checked Then SpecifyTwoRanges = True Else SpecifyTwoRanges = False
		
		' R1M is the last sample index of range 1: 0 to 90 by 20 gives Int(4.5) = 4, covering
		' samples 0 to 80. It is computed once here and reused by the vertical pass.
		Steps = CDec(R1MaxAng - R1MinAng)
		Steps = Steps / R1Inc
		R1M = Int(Steps)
		ReDim AngleMiscList(0)
		AngleMiscList(0) = 0
		
		If rbBoth.Checked Or rbHorizontalOnly.Checked Then
			For i = 0 To 360
				RField(i) = ExportHpolArray(i)
			Next 
			
			filename = ExportHFilename
			
			ReDim R1F(R1M + 1)
			ReDim R1A(R1M + 1)
			Do_Array(RField, R1MaxAng, R1MinAng, R1Inc, R1A, R1F)
			
			If SpecifyTwoRanges Then
				Steps = CDec(R2MaxAng - R2MinAng)
				Steps = Steps / R2Inc
				R2M = Int(Steps)
				ReDim R2F(R2M + 1)
				ReDim R2A(R2M + 1)
				Do_Array(RField, R2MaxAng, R2MinAng, R2Inc, R2A, R2F)
			Else
				' An unused range gets last index -1 and a two-slot array, so slot 0 can hold the
				' sentinel.
				R2M = -1
				ReDim R2F(1)
				ReDim R2A(1)
			End If
			
			' Turning-point arrays get one slot per point of the range plus one for the sentinel,
			' enough even if every point is an extremum.
			If IncludeMaxMin = True Then
				Steps = CDec(R1MaxAng - R1MinAng)
				Steps = Steps / MinInc
				R1M_MinMax = Int(Steps)
				ReDim R1F_MinMax(R1M_MinMax + 1)
				ReDim R1A_MinMax(R1M_MinMax + 1)
				Do_MaxMin(RField, R1MaxAng, R1MinAng, R1F_MinMax, R1A_MinMax, R1M_MinMax)
				If SpecifyTwoRanges Then
					Steps = CDec(R2MaxAng - R2MinAng)
					Steps = Steps / MinInc
					R2M_MinMax = Int(Steps)
					ReDim R2F_MinMax(R2M_MinMax + 1)
					ReDim R2A_MinMax(R2M_MinMax + 1)
					Do_MaxMin(RField, R2MaxAng, R2MinAng, R2F_MinMax, R2A_MinMax, R2M_MinMax)
				Else
					R2M_MinMax = -1
					ReDim R2A_MinMax(1)
					ReDim R2F_MinMax(1)
				End If
			Else
				R1M_MinMax = -1
				ReDim R1F_MinMax(1)
				ReDim R1A_MinMax(1)
				R2M_MinMax = -1
				ReDim R2A_MinMax(1)
				ReDim R2F_MinMax(1)
			End If
			
			R1 = 0
			R2 = 0
			R1MinMax = 0
			R2MinMax = 0
			' 9999 is larger than any angle, so an exhausted source never supplies the minimum
			' while another still has entries. Each sentinel sits just after its source's last
			' entry, at slot 0 for unused sources.
			R1A(R1M + 1) = 9999
			R2A(R2M + 1) = 9999
			R1A_MinMax(R1M_MinMax + 1) = 9999
			R2A_MinMax(R2M_MinMax + 1) = 9999
			i = 0
			
			' Merges the four ascending sources. Every source whose current angle equals the
			' minimum advances, so an angle found in several sources, such as a range 1 sample
			' that is also a turning point, is written once. Its value comes from the first
			' matching source in the order range 1, range 2, range 1 turning points, range 2
			' turning points.
			Do While R1 <= R1M Or R2 <= R2M Or R1MinMax <= R1M_MinMax Or R2MinMax <= R2M_MinMax
				
				NextAngle = System.Math.Min(System.Math.Min(R1A(R1), R2A(R2)), System.Math.Min(R1A_MinMax(R1MinMax), R2A_MinMax(R2MinMax)))
				
				If R1A(R1) = NextAngle Then
					FieldValue = R1F(R1)
				ElseIf R2A(R2) = NextAngle Then 
					FieldValue = R2F(R2)
				ElseIf R1A_MinMax(R1MinMax) = NextAngle Then 
					FieldValue = R1F_MinMax(R1MinMax)
				ElseIf R2A_MinMax(R2MinMax) = NextAngle Then 
					FieldValue = R2F_MinMax(R2MinMax)
				End If
				
				' The output lists grow by one slot per point, keeping earlier entries.
				ReDim Preserve FLDMiscList(j)
				ReDim Preserve AngleMiscList(j)
				
				FLDMiscList(j) = FieldValue
				AngleMiscList(j) = NextAngle
				
				j = j + 1
				
				If R1A(R1) = NextAngle Then R1 = R1 + 1
				If R2A(R2) = NextAngle Then R2 = R2 + 1
				If R1A_MinMax(R1MinMax) = NextAngle Then R1MinMax = R1MinMax + 1
				If R2A_MinMax(R2MinMax) = NextAngle Then R2MinMax = R2MinMax + 1
				
			Loop
			
			' j becomes the index of the last point in the lists.
			j = j - 1
			
			' Output mode creates or overwrites the file. The angle is shown with one to three
			' decimals, so 12 prints as 12.0 and 10.5 as 10.5.
			FileOpen(1, filename, OpenMode.Output)
			For i = 0 To j
				PrintLine(1, AngleMiscList(i).ToString("0.0##") & "," & FLDMiscList(i))
			Next 
			FileClose(1)
		End If
		
		If rbBoth.Checked Or rbVerticalOnly.Checked Then
			
			' The vertical pass repeats the horizontal one on ExportVpolArray; j is reset to
			' restart the output lists.
			j = 0
			ReDim FLDMiscList(j)
			ReDim AngleMiscList(j)
			
			For i = 0 To 360
				RField(i) = ExportVpolArray(i)
			Next 
			
			filename = ExportVFileName
			ReDim R1F(R1M + 1)
			ReDim R1A(R1M + 1)
			Do_Array(RField, R1MaxAng, R1MinAng, R1Inc, R1A, R1F)
			
			If SpecifyTwoRanges Then
				Steps = CDec(R2MaxAng - R2MinAng)
				Steps = Steps / R2Inc
				R2M = Int(Steps)
				ReDim R2F(R2M + 1)
				ReDim R2A(R2M + 1)
				Do_Array(RField, R2MaxAng, R2MinAng, R2Inc, R2A, R2F)
			Else
				R2M = -1
				ReDim R2F(1)
				ReDim R2A(1)
			End If
			
			If IncludeMaxMin = True Then
				Steps = CDec(R1MaxAng - R1MinAng)
				Steps = Steps / MinInc
				R1M_MinMax = Int(Steps)
				ReDim R1F_MinMax(R1M_MinMax + 1)
				ReDim R1A_MinMax(R1M_MinMax + 1)
				Do_MaxMin(RField, R1MaxAng, R1MinAng, R1F_MinMax, R1A_MinMax, R1M_MinMax)
				If SpecifyTwoRanges Then
					Steps = CDec(R2MaxAng - R2MinAng)
					Steps = Steps / MinInc
					R2M_MinMax = Int(Steps)
					ReDim R2F_MinMax(R2M_MinMax + 1)
					ReDim R2A_MinMax(R2M_MinMax + 1)
					Do_MaxMin(RField, R2MaxAng, R2MinAng, R2F_MinMax, R2A_MinMax, R2M_MinMax)
				Else
					R2M_MinMax = -1
					ReDim R2A_MinMax(1)
					ReDim R2F_MinMax(1)
				End If
			Else
				R1M_MinMax = -1
				ReDim R1F_MinMax(1)
				ReDim R1A_MinMax(1)
				R2M_MinMax = -1
				ReDim R2A_MinMax(1)
				ReDim R2F_MinMax(1)
			End If
			
			R1 = 0
			R2 = 0
			R1MinMax = 0
			R2MinMax = 0
			R1A(R1M + 1) = 9999
			R2A(R2M + 1) = 9999
			R1A_MinMax(R1M_MinMax + 1) = 9999
			R2A_MinMax(R2M_MinMax + 1) = 9999
			i = 0
			
			Do While R1 <= R1M Or R2 <= R2M Or R1MinMax <= R1M_MinMax Or R2MinMax <= R2M_MinMax
				
				NextAngle = System.Math.Min(System.Math.Min(R1A(R1), R2A(R2)), System.Math.Min(R1A_MinMax(R1MinMax), R2A_MinMax(R2MinMax)))
				
				If R1A(R1) = NextAngle Then
					FieldValue = R1F(R1)
				ElseIf R2A(R2) = NextAngle Then 
					FieldValue = R2F(R2)
				ElseIf R1A_MinMax(R1MinMax) = NextAngle Then 
					FieldValue = R1F_MinMax(R1MinMax)
				ElseIf R2A_MinMax(R2MinMax) = NextAngle Then 
					FieldValue = R2F_MinMax(R2MinMax)
				End If
				
				ReDim Preserve FLDMiscList(j)
				ReDim Preserve AngleMiscList(j)
				
				FLDMiscList(j) = FieldValue
				AngleMiscList(j) = NextAngle
				
				j = j + 1
				
				If R1A(R1) = NextAngle Then R1 = R1 + 1
				If R2A(R2) = NextAngle Then R2 = R2 + 1
				If R1A_MinMax(R1MinMax) = NextAngle Then R1MinMax = R1MinMax + 1
				If R2A_MinMax(R2MinMax) = NextAngle Then R2MinMax = R2MinMax + 1
				
			Loop
			
			j = j - 1
			FileOpen(1, filename, OpenMode.Output)
			For i = 0 To j
				PrintLine(1, AngleMiscList(i).ToString("0.0##") & "," & FLDMiscList(i))
			Next 
			FileClose(1)
		End If
		
	End Sub
	
	''' <summary>
	''' Rebuilds the displayed file names from the base name, adding -H or -V and the extension of
	''' the selected format; VSoft and EDX share the same extension. A polarization that will not be
	''' exported gets an empty label, and with no format selected the labels are left unchanged.
	''' </summary>
	Sub Set_FileName()
		If rbBoth.Checked Or rbHorizontalOnly.Checked Then
			If rbVSoft.Checked Then
				lblHpolFileName.Text = txtFilename.Text & "-H.Pat"
			ElseIf rbEDX.Checked Then 
				lblHpolFileName.Text = txtFilename.Text & "-H.Pat"
			ElseIf rbRadiosoft.Checked Then 
				lblHpolFileName.Text = txtFilename.Text & "-H.PT2"
			ElseIf rbCustom.Checked Then 
				lblHpolFileName.Text = txtFilename.Text & "-H.CSV"
			End If
		Else
			lblHpolFileName.Text = ""
		End If
		
		If rbBoth.Checked Or rbVerticalOnly.Checked Then
			If rbVSoft.Checked Then
				lblVPolFileName.Text = txtFilename.Text & "-V.Pat"
			ElseIf rbEDX.Checked Then 
				lblVPolFileName.Text = txtFilename.Text & "-V.Pat"
			ElseIf rbRadiosoft.Checked Then 
				lblVPolFileName.Text = txtFilename.Text & "-V.PT2"
			ElseIf rbCustom.Checked Then 
				lblVPolFileName.Text = txtFilename.Text & "-V.CSV"
			End If
		Else
			lblVPolFileName.Text = ""
		End If
		
	End Sub
	
	
	''' <summary>
	''' Range 2 inputs are editable only while two ranges are requested.
	''' </summary>
	Private Sub cbSpecifyTwoRanges_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbSpecifyTwoRanges.CheckStateChanged
		gbRange2.Enabled = cbSpecifyTwoRanges.Checked
	End Sub
	
	''' <summary>
	''' Checks run in order, and any failure returns before a file is touched: a format must be
	''' chosen, the folder must exist, and each file that would be replaced needs a Yes. The full
	''' paths go into shared variables that the writers read. Renormalize_Export fills the export
	''' arrays before the writer for the chosen format runs.
	''' </summary>
	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		Dim FileExists As Boolean
		
		If rbVSoft.Checked = False And rbEDX.Checked = False And rbRadiosoft.Checked = False And rbCustom.Checked = False Then
			MsgBox("Please select a file type.")
			Exit Sub
		End If
		
		If System.IO.Directory.Exists(txtPath.Text) = False Then
			MsgBox("Path not Found.")
			Exit Sub
		End If
		
		ExportHFilename = txtPath.Text & "\" & lblHpolFileName.Text
		ExportVFileName = txtPath.Text & "\" & lblVPolFileName.Text
		
		If rbBoth.Checked Or rbHorizontalOnly.Checked Then
			FileExists = System.IO.File.Exists(ExportHFilename)
			If FileExists = True Then
				If MsgBox(lblHpolFileName.Text & " already exists.  Do you want to replace it?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
					Exit Sub
				End If
			End If
		End If
		
		If rbBoth.Checked Or rbVerticalOnly.Checked Then
			FileExists = System.IO.File.Exists(ExportVFileName)
			If FileExists = True Then
				If MsgBox(lblVPolFileName.Text & " already exists.  Do you want to replace it?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
					Exit Sub
				End If
			End If
		End If
		
		Renormalize_Export()
		If rbVSoft.Checked Then
			Save_VSoft_Azimuth()
		ElseIf rbEDX.Checked Then 
			Save_EDX()
		ElseIf rbRadiosoft.Checked Then 
			Save_RadioSoft()
		ElseIf rbCustom.Checked Then 
			Save_Custom()
		End If
	End Sub
	
	
	''' <summary>
	''' The dialog opens at the current folder, and the text box changes only if the user confirms.
	''' </summary>
	Private Sub btnBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBrowse.Click
		Dim FBD As New System.Windows.Forms.FolderBrowserDialog
		
		FBD.Description = "Directory to export to..."
		FBD.SelectedPath = txtPath.Text
		If FBD.ShowDialog = System.Windows.Forms.DialogResult.OK Then
			txtPath.Text = FBD.SelectedPath
		End If
		
	End Sub
	
	''' <summary>
	''' Starts in the compact layout. Setting the base name from the main form's selected pattern
	''' raises TextChanged when it changes the text, which fills the file-name labels.
	''' </summary>
	Private Sub FrmExport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Height = fmpvHeightNotCustom
		gbCustom.Enabled = False
		txtFilename.Text = frmMain.lbPatterns.Text
	End Sub
	
	''' <summary>
	''' CheckedChanged fires both for the button being cleared and for the one being set, so acting
	''' only on the checked one runs Set_FileName once per switch.
	''' </summary>
	Private Sub Polarization_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbBoth.CheckedChanged, rbHorizontalOnly.CheckedChanged, rbVerticalOnly.CheckedChanged
		If CType(eventSender, System.Windows.Forms.RadioButton).Checked Then Set_FileName()
	End Sub
	
	''' <summary>
	''' Besides renaming, the custom format enlarges the form and enables its range group. RadioSoft
	''' forces renormalization on and locks the box; other formats unlock it but leave its state as
	''' it was.
	''' </summary>
	Private Sub FileType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbCustom.CheckedChanged, rbEDX.CheckedChanged, rbRadiosoft.CheckedChanged, rbVSoft.CheckedChanged
		If CType(eventSender, System.Windows.Forms.RadioButton).Checked Then
			Set_FileName()
			If rbCustom.Checked Then
				Me.Height = fmpvHeightCustom
				gbCustom.Enabled = True
			Else
				Me.Height = fmpvHeightNotCustom
				gbCustom.Enabled = False
			End If
			If rbRadiosoft.Checked Then
				cbRenormalize.CheckState = System.Windows.Forms.CheckState.Checked
				cbRenormalize.Enabled = False
			Else
				cbRenormalize.Enabled = True
			End If
		End If
	End Sub
	
	Private Sub TxtFilename_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFilename.TextChanged
		Set_FileName()
	End Sub
	
	''' <summary>
	''' Snaps the increment to the nearest multiple of MinInc with no range limit. CShort rounds
	''' halves to even, so 2.5 becomes 2 and 0.4 becomes 0, which Save_Custom then rejects.
	''' </summary>
	Private Sub txtRange1Increment_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRange1Increment.Leave
		If txtRange1Increment.Text = "" Then Exit Sub
		txtRange1Increment.Text = (CShort(Val(txtRange1Increment.Text) / MinInc) * MinInc).ToString("0.###")
	End Sub
	
	''' <summary>
	''' Clamps the angle to MinAng..MaxAng and snaps it to the MinInc grid, so 400 becomes 359 and
	''' 12.5 becomes 12; the other three angle boxes follow the same steps. Blank text is left for
	''' Save_Custom, where Val reads it as 0.
	''' </summary>
	Private Sub txtRange1Max_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRange1Max.Leave
		Dim R1Max As Double
		If txtRange1Max.Text = "" Then Exit Sub
		R1Max = Val(txtRange1Max.Text)
		If R1Max < MinAng Then
			R1Max = MinAng
		ElseIf R1Max > MaxAng Then 
			R1Max = MaxAng
		End If
		txtRange1Max.Text = (CShort(R1Max / MinInc) * MinInc).ToString("0.###")
	End Sub
	
	Private Sub txtRange1Min_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRange1Min.Leave
		Dim R1Min As Double
		If txtRange1Min.Text = "" Then Exit Sub
		R1Min = Val(txtRange1Min.Text)
		If R1Min < MinAng Then
			R1Min = MinAng
		ElseIf R1Min > MaxAng Then 
			R1Min = MaxAng
		End If
		txtRange1Min.Text = (CShort(R1Min / MinInc) * MinInc).ToString("0.###")
	End Sub
	
	Private Sub txtRange2Increment_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRange2Increment.Leave
		If txtRange2Increment.Text = "" Then Exit Sub
		txtRange2Increment.Text = (CShort(Val(txtRange2Increment.Text) / MinInc) * MinInc).ToString("0.###")
	End Sub
	
	Private Sub txtRange2Max_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRange2Max.Leave
		Dim R2Max As Double
		If txtRange2Max.Text = "" Then Exit Sub
		R2Max = Val(txtRange2Max.Text)
		If R2Max < MinAng Then
			R2Max = MinAng
		ElseIf R2Max > MaxAng Then 
			R2Max = MaxAng
		End If
		txtRange2Max.Text = (CShort(R2Max / MinInc) * MinInc).ToString("0.###")
	End Sub
	
	Private Sub txtRange2Min_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRange2Min.Leave
		Dim R2Min As Double
		If txtRange2Min.Text = "" Then Exit Sub
		R2Min = Val(txtRange2Min.Text)
		If R2Min < MinAng Then
			R2Min = MinAng
		ElseIf R2Min > MaxAng Then 
			R2Min = MaxAng
		End If
		txtRange2Min.Text = (CShort(R2Min / MinInc) * MinInc).ToString("0.###")
	End Sub
End Class
