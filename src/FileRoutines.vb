''' <summary>
''' These routines read module state that Load_ElPatt sets: ELang, Elmagfld, Elgain, ElDrawingnum,
''' xm3, x20, xZero and ElNumPnts. Load_ElPatt has to run before any Save_ routine, or the exports
''' use whatever an earlier load left behind.
''' </summary>
Module FileRoutines

    '***********************************************************************************************
    'Subs and functions used to export and import EDX files, RadioSoft PT2 files, and VSoft Azimuth
    '  Pattern files.
    '***********************************************************************************************

#Region "Pattern Data"


    '***********************************************************************************************
    'defined constants
    '***********************************************************************************************

    Public Enum PlotStyles
        RelativeField = 0
        LogMagnitude = 1
    End Enum

    Public Const TargetHRMS As Integer = 1

    '***********************************************************************************************
    'public data definitions
    '***********************************************************************************************
    Public HGain As Double        'azimuth pattern gain (linear) (in HRMS)
    Public VGain As Double        'azimuth pattern gain (linear) (in HRMS)

    Public SalesPersonMode As Boolean

    Public HpolArray(360, 1) As Double
    Public VpolArray(360, 1) As Double


    '***********************************************************************************************
    'module constants
    '***********************************************************************************************

    '***********************************************************************************************
    'module variables
    '***********************************************************************************************
    Private ELang(1802) As Double
    Private Elmagfld(1802) As Double

    Private Elgain As Double
    Private ElDrawingnum As String
    Private x20 As Integer
    Private xm3 As Integer
    Private xZero As Integer
    Private ElNumPnts As Integer

    '***********************************************************************************************
    'public module variables
    '***********************************************************************************************
    Public ExportHFilename As String
    Public ExportVFileName As String

    Public ExportHpolArray(360) As Double
    Public ExportVpolArray(360) As Double

#End Region

    ''' <summary>
    ''' Reads the elevation pattern file from the application folder. If it fails, a message is
    ''' shown and the module variables keep the values from the previous load.
    ''' </summary>
    Sub Load_ElPatt()
        'load current elevation pattern for export
        '*************************************************************************************
        Dim ReadStr As String
        Dim GainStr As String = ""
        Dim i As Integer

        On Error GoTo HandleError
        ' File number 2 is different from number 1, which the save routines use, so both can be
        ' open at the same time.
        FileOpen(2, My.Application.Info.DirectoryPath & "\EXPORTELPATT.EL", OpenMode.Input)
        ' The first line and the line after the seven header fields are skipped whole. Of the
        ' header fields, only the second (gain) and the sixth (drawing number) are kept.
        ReadStr = LineInput(2)
        Input(2, ReadStr)
        Input(2, GainStr)
        Input(2, ReadStr)
        Input(2, ReadStr)
        Input(2, ReadStr)
        Input(2, ElDrawingnum)
        Input(2, ReadStr)

        ReadStr = LineInput(2)

        i = -1
        xm3 = 0
        x20 = 0

        Do While Not EOF(2)
            i = i + 1
            ' Each point is an angle followed by a field value. More than 1803 points overruns
            ' ELang and Elmagfld and goes to HandleError.
            Input(2, ELang(i))
            Input(2, Elmagfld(i))
            ' These are exact Double matches, so the -3, 20 and 0 degree points are found only
            ' when the file holds exactly those angles.
            If ELang(i) = -3 Then xm3 = i
            If ELang(i) = 20 Then x20 = i
            ' xZero is not reset before the loop. If there is no 0 degree point, it keeps the
            ' index from an earlier load, or 0 on the first load.
            If ELang(i) = 0 Then xZero = i
        Loop

        FileClose(2)

        ' A value of 0 means -3 was not found, or was found at index 0. Either way the export
        ' range then starts at index 1.
        If xm3 = 0 Then xm3 = 1
        ' If 20 is not found, the export range runs to the last point read.
        If x20 = 0 Then x20 = i

        ' The stored gain is half of the second header field. For example, 8.0 in the file gives
        ' 4.0.
        Elgain = Val(GainStr) / 2

        ElDrawingnum = UCase(Trim(ElDrawingnum))
        ' ElNumPnts is the index of the last point, one less than the count. An empty data section
        ' leaves it at -1.
        ElNumPnts = i

        Exit Sub
HandleError:
        FileClose(2)
        MsgBox(ErrorToString(Err.Number) & vbCrLf & vbCrLf & "Error during load of elevation pattern." & vbCrLf & "This may effect the exporting function.")
        Err.Clear()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Writes the horizontal and/or vertical file, depending on the export option buttons. Each
    ''' file holds 360 azimuth values followed by two copies of the elevation cut from -3 to 20
    ''' degrees.
    ''' </summary>
    Sub Save_EDX()
        'save azimuth pattern in EDX ASCII format
        '*************************************************************************************
        Dim ampfld() As Double
        Dim ang() As Double
        Dim PattName As String
        Dim i As Integer
        Dim PattGain As Double
        Dim j As Integer
        ' This local hides the module-level ElNumPnts. Here it counts only the points copied from
        ' xm3 to x20, while Save_RadioSoft uses the module-level value.
        Dim ElNumPnts As Integer

        ' Copies are 1-based, and index 0 stays unused. xm3 is at least 1, so x20 places hold them.
        ReDim ang(x20), ampfld(x20)
        i = 0
        For j = xm3 To x20
            i = i + 1
            ang(i) = ELang(j)
            ampfld(i) = Elmagfld(j)
        Next j
        ElNumPnts = i

        On Error GoTo HandleError

        If frmExport.rbBoth.Checked = True Or frmExport.rbHorizontalOnly.Checked = True Then

            ' Pattern gain in dB. For example, HGain 1.5 and Elgain 4 give 10*log10(6), which is
            ' 7.78.
            PattGain = 10 * Math.Log10(CSng(HGain * Elgain))

            'output the name of the pattern first
            PattName = "H Pol. " & frmMain.cbAntennaType.Text & " " & ElDrawingnum
            ' The pattern name is cut to 20 characters.
            If Len(PattName) > 20 Then PattName = Left(PattName, 20)

            'above is true for both sides, so first open the file for writing
            FileOpen(1, ExportHFilename, OpenMode.Output)

            'start EDX output routines
            PrintLine(1, "'" & PattName & "'," & PattGain.ToString("0.00") & "," & 1)

            'generate file header
            For j = 0 To 359 'the number of azimuth points in a looped azimuth pattern
                ' Values are floored at 0.0001, so no zero or negative field is written.
                If ExportHpolArray(j) < 0.0001 Then
                    PrintLine(1, j & ",0.0001")
                Else
                    PrintLine(1, j & "," & ExportHpolArray(j))
                End If
            Next j
            ' 999 closes the azimuth block before the elevation section starts.
            PrintLine(1, 999)
            ' Two elevation cuts follow, each with ElNumPnts points.
            PrintLine(1, 2 & "," & ElNumPnts)

            'Two loops for first and second elevation patterns
            For j = 0 To 180 Step 180
                PrintLine(1, j)

                For i = 1 To ElNumPnts
                    If ampfld(i) < 0.0001 Then
                        ' The angle sign is flipped on output, so -3 in the source is written as 3
                        ' and 20 as -20.
                        PrintLine(1, -ang(i) & "," & 0.0001)
                    Else
                        PrintLine(1, -ang(i) & "," & ampfld(i))
                    End If
                Next i
            Next j
            'close dialog file
            FileClose(1)
        End If

        'vertical export section
        If frmExport.rbBoth.Checked = True Or frmExport.rbVerticalOnly.Checked = True Then

            'now calculate the vertical polarization pattern
            PattGain = 10 * Math.Log10(CSng(VGain * Elgain))

            'output the name of the pattern first
            PattName = "V Pol. " & frmMain.cbAntennaType.Text & " " & ElDrawingnum
            If Len(PattName) > 20 Then PattName = Left(PattName, 20)

            'above is true for both sides, so first open the file for writing
            FileOpen(1, ExportVFileName, OpenMode.Output)

            'start EDX output routines
            PrintLine(1, "'" & PattName & "'," & PattGain.ToString("0.00") & "," & 1)

            'generate file header
            For j = 0 To 359 'the number of azimuth points in a looped azimuth pattern
                If ExportVpolArray(j) < 0.0001 Then
                    PrintLine(1, j & ",0.0001")
                Else
                    PrintLine(1, j & "," & ExportVpolArray(j))
                End If
            Next j
            PrintLine(1, 999)
            PrintLine(1, 2 & "," & ElNumPnts)

            'Two loops for first and second elevation patterns
            For j = 0 To 180 Step 180
                PrintLine(1, j)

                For i = 1 To ElNumPnts
                    If ampfld(i) < 0.0001 Then
                        PrintLine(1, -ang(i) & "," & 0.0001)
                    Else
                        PrintLine(1, -ang(i) & "," & ampfld(i))
                    End If
                Next i
            Next j
            'close dialog file
            FileClose(1)
        End If

        Exit Sub

HandleError:
        MsgBox("Error " & Err.Number & "   " & ErrorToString(Err.Number))

        Exit Sub
    End Sub

    ''' <summary>
    ''' Writes PT2 files. The module-level ElNumPnts is used here, so the elevation loops index the
    ''' full loaded pattern rather than the -3 to 20 range.
    ''' </summary>
    Sub Save_RadioSoft()
        'save azimuth pattern in RadioSoft PT2 ASCII format
        '*************************************************************************************
        Dim HField As String    'field magnitude in mV/m
        Dim VertLabel As String 'elevation angle in hundredths of a degree
        Dim ModelName As String
        Dim HorzLabel As String
        Dim PattGain As Double
        Dim Gain As String
        Dim ERP As Double
        Dim Freq As String
        Dim j As Integer
        Dim Radials As Integer
        Dim radials_str As String
        Dim Field As Double
        Dim az As Integer

        az = 0

        On Error GoTo HandleError

        If frmExport.rbBoth.Checked = True Or frmExport.rbHorizontalOnly.Checked = True Then

            'on the first pass, we will be exporting the horizontal polarization, Now.
            ModelName = "H Pol. " & frmMain.cbAntennaType.Text & " " & ElDrawingnum
            ' The model name is cut to 29 characters.
            If Len(ModelName) > 29 Then ModelName = Left(ModelName, 29)

            PattGain = 10 * Math.Log10(CSng(HGain * Elgain))
            ' For example, 7.781513 dB is written as "7.781513".
            Gain = PattGain.ToString("##.000000")

            ' ERP holds the frequency here and is reused for other values below.
            ERP = Val(frmMain.cbFreq.Text)
            Freq = ERP.ToString("####.000000")
            ' Reversing, padding at the end until the length is 11, then reversing back
            ' right-justifies the value in 11 characters. For example, "98.100000" becomes "
            ' 98.100000".
            Freq = StrReverse(Freq)
            Do
                If Len(Freq) > 10 Then Exit Do
                Freq = Freq & " "
            Loop
            Freq = StrReverse(Freq)

            ' RADIALS states how many radial lines follow, so it must stay in step with the bounds
            ' of the loops below.
            Radials = 360 + ElNumPnts + 100 + 900
            radials_str = Trim(Str(Radials))

            'above is true for both sides, so first open the file for writing
            FileOpen(1, ExportHFilename, OpenMode.Output)

            'start RadioSoft output routines

            PrintLine(1, "RadioSoft ComStudy 2.0 .PT2 File. (c) Mountain Tower, Ltd. All Rights Reserved!")
            PrintLine(1, "MODEL: " & ModelName)
            PrintLine(1, "GAIN:    " & Gain)
            PrintLine(1, "FREQ:  " & Freq)
            PrintLine(1, "RADIALS: " & radials_str)
            'empty line required here by RadioSoft
            PrintLine(1, "")

            PrintLine(1, "RADIAL VALUES")

            'generate file header
            For j = 0 To 359 'the number of degrees in a full, looped pattern (azimuth pattern)
                'create LABEL
                HorzLabel = Str(j) & "00"

                'reverse the string so that the LEFT$ function will left justify the number
                HorzLabel = StrReverse(HorzLabel)
                'left justify to create PT2 file header
                Do
                    If Len(HorzLabel) > 5 Then Exit Do
                    HorzLabel = HorzLabel & " "
                Loop

                'restore correct direction
                HorzLabel = StrReverse(HorzLabel)

                'calculate vertical component for file label
                Field = ExportHpolArray(j) * Elmagfld(xZero)
                If Field < 1 / 1000 Then Field = 1 / 1000
                ERP = Field * 1000
                HField = ERP.ToString("###0")
                HField = StrReverse(HField)
                Do
                    If Len(HField) > 4 Then Exit Do
                    HField = HField & " "
                Loop
                HField = StrReverse(HField)

                PrintLine(1, "HORZ: " & HorzLabel & "   VERT:      0   FIELD:" & HField)
            Next j

            'create the label for the elevation positions in the file
            HorzLabel = Str(az) & "00"
            'reverse the string so that the LEFT$ function will left justify the number
            HorzLabel = StrReverse(HorzLabel)
            'left justify to create PT2 file header
            Do
                If Len(HorzLabel) > 5 Then Exit Do
                HorzLabel = HorzLabel & " "
            Loop
            'restore correct direction
            HorzLabel = StrReverse(HorzLabel)

            'write the half of the elevation pattern that is from angle 0 to angle -180
            'only the first ten degrees of this section will be used.
            For j = 99 To 0 Step -1
                'create LABEL
                ERP = Math.Abs(ELang(j) * 10)
                ' The label is the angle in hundredths of a degree. For example, -9.9 gives 99,
                ' then "990".
                VertLabel = ERP.ToString("#####0") & "0"
                'reverse the string so that the LEFT$ function will left justify the number
                VertLabel = StrReverse(VertLabel)
                'left justify to create PT2 file header
                Do
                    If Len(VertLabel) > 5 Then Exit Do
                    VertLabel = VertLabel & " "
                Loop
                'restore correct direction
                VertLabel = StrReverse(VertLabel)

                'calculate vertical component for the first part of the file label
                Field = Elmagfld(j) * ExportHpolArray(0)
                If Field < 1 / 1000 Then Field = 1 / 1000
                ERP = Field * 1000
                HField = ERP.ToString("###0")
                HField = StrReverse(HField)
                Do
                    If Len(HField) > 4 Then Exit Do
                    HField = HField & " "
                Loop
                HField = StrReverse(HField)


                PrintLine(1, "HORZ: " & HorzLabel & "   VERT: " & VertLabel & "   FIELD:" & HField)
            Next j

            'write the half of the elevation pattern that is from angle 0 to angle 180
            For j = 0 To ElNumPnts - 1
                'create LABEL
                ERP = (ELang(j) + 180) * 10
                ' "###000" forces at least three digits. For example, 0 degrees gives 1800 and
                ' then "18000".
                VertLabel = ERP.ToString("###000") & "0"
                'reverse the string so that the LEFT$ function will left justify the number
                VertLabel = StrReverse(VertLabel)
                'left justify to create PT2 file header
                Do
                    If Len(VertLabel) > 5 Then Exit Do
                    VertLabel = VertLabel & " "
                Loop
                'restore correct direction
                VertLabel = StrReverse(VertLabel)

                'calculate vertical component for the first part of the file label
                Field = Elmagfld(j) * ExportHpolArray(180)
                If Field < 1 / 1000 Then Field = 1 / 1000
                ERP = Field * 1000
                HField = ERP.ToString("###0")
                HField = StrReverse(HField)
                Do
                    If Len(HField) > 4 Then Exit Do
                    HField = HField & " "
                Loop
                HField = StrReverse(HField)
                PrintLine(1, "HORZ: " & HorzLabel & "   VERT: " & VertLabel & "   FIELD:" & HField)
            Next j

            'write the rest of the elevation pattern for the second half
            'data is entered in reverse order
            For j = ElNumPnts To 101 Step -1
                'create LABEL
                ERP = (360 - ELang(j)) * 10
                ' For example, 10 degrees gives (360 - 10) * 10 = 3500, written as "35000".
                VertLabel = ERP.ToString("###000") & "0"
                'reverse the string so that the LEFT$ function will left justify the number
                VertLabel = StrReverse(VertLabel)
                'left justify to create PT2 file header
                Do
                    If Len(VertLabel) > 5 Then Exit Do
                    VertLabel = VertLabel & " "
                Loop
                'restore correct direction
                VertLabel = StrReverse(VertLabel)

                'calculate vertical component for the first part of the file label
                Field = Elmagfld(j) * ExportHpolArray(0)
                If Field < 1 / 1000 Then Field = 1 / 1000
                ERP = Field * 1000
                HField = ERP.ToString("###0")
                HField = StrReverse(HField)
                Do
                    If Len(HField) > 4 Then Exit Do
                    HField = HField & " "
                Loop
                HField = StrReverse(HField)

                'finally, write the vertical lines to the file.
                PrintLine(1, "HORZ: " & HorzLabel & "   VERT: " & VertLabel & "   FIELD:" & HField)
            Next j

            'close dialog file
            FileClose(1)
        End If

        If frmExport.rbBoth.Checked = True Or frmExport.rbVerticalOnly.Checked = True Then
            ModelName = "V Pol. " & frmMain.cbAntennaType.Text & " " & ElDrawingnum
            If Len(ModelName) > 29 Then ModelName = Left(ModelName, 29)

            PattGain = 10 * Math.Log10(CSng(VGain * Elgain))
            Gain = PattGain.ToString("##.000000")

            ERP = Val(frmMain.cbFreq.Text)
            Freq = ERP.ToString("####.000000")
            Freq = StrReverse(Freq)
            Do
                If Len(Freq) > 10 Then Exit Do
                Freq = Freq & " "
            Loop
            Freq = StrReverse(Freq)

            Radials = 360 + ElNumPnts + 100 + 900
            radials_str = Trim(Str(Radials))

            'open the vertical file for writing
            FileOpen(1, ExportVFileName, OpenMode.Output)

            'start RadioSoft output routines

            PrintLine(1, "RadioSoft ComStudy 2.0 .PT2 File. (c) Mountain Tower, Ltd. All Rights Reserved!")
            PrintLine(1, "MODEL: " & ModelName)
            PrintLine(1, "GAIN:    " & Gain)
            PrintLine(1, "FREQ:  " & Freq)
            PrintLine(1, "RADIALS: " & radials_str)
            'empty line required here by RadioSoft
            PrintLine(1, "")
            PrintLine(1, "RADIAL VALUES")

            'generate file header
            For j = 0 To 359 'the number of degrees in a full, looped pattern (azimuth pattern)
                'create LABEL
                HorzLabel = Str(j) & "00"

                'reverse the string so that the LEFT$ function will left justify the number
                HorzLabel = StrReverse(HorzLabel)
                'left justify to create PT2 file header
                Do
                    If Len(HorzLabel) > 5 Then Exit Do
                    HorzLabel = HorzLabel & " "
                Loop

                'restore correct direction
                HorzLabel = StrReverse(HorzLabel)

                'calculate vertical component for file label
                Field = ExportVpolArray(j) * Elmagfld(xZero)
                If Field < 1 / 1000 Then Field = 1 / 1000
                ERP = Field * 1000
                HField = ERP.ToString("###0")
                HField = StrReverse(HField)
                Do
                    If Len(HField) > 4 Then Exit Do
                    HField = HField & " "
                Loop
                HField = StrReverse(HField)

                PrintLine(1, "HORZ: " & HorzLabel & "   VERT:      0   FIELD:" & HField)
            Next j

            'create the label for the elevation positions in the file
            HorzLabel = Str(az) & "00"
            'reverse the string so that the LEFT$ function will left justify the number
            HorzLabel = StrReverse(HorzLabel)
            'left justify to create PT2 file header
            Do
                If Len(HorzLabel) > 5 Then Exit Do
                HorzLabel = HorzLabel & " "
            Loop
            'restore correct direction
            HorzLabel = StrReverse(HorzLabel)

            'write the half of the elevation pattern that is from angle 0 to angle -180
            'only the first ten degrees of this section will be used.
            For j = 99 To 0 Step -1
                'create LABEL
                ERP = Math.Abs(ELang(j) * 10)
                VertLabel = ERP.ToString("#####0") & "0"
                'reverse the string so that the LEFT$ function will left justify the number
                VertLabel = StrReverse(VertLabel)
                'left justify to create PT2 file header
                Do
                    If Len(VertLabel) > 5 Then Exit Do
                    VertLabel = VertLabel & " "
                Loop
                'restore correct direction
                VertLabel = StrReverse(VertLabel)

                'calculate vertical component for the first part of the file label
                Field = Elmagfld(j) * ExportVpolArray(0)
                If Field < 1 / 1000 Then Field = 1 / 1000
                ERP = Field * 1000
                HField = ERP.ToString("###0")
                HField = StrReverse(HField)
                Do
                    If Len(HField) > 4 Then Exit Do
                    HField = HField & " "
                Loop
                HField = StrReverse(HField)


                PrintLine(1, "HORZ: " & HorzLabel & "   VERT: " & VertLabel & "   FIELD:" & HField)
            Next j

            'write the half of the elevation pattern that is from angle 0 to angle 180
            For j = 0 To ElNumPnts - 1
                'create LABEL
                ERP = (ELang(j) + 180) * 10
                VertLabel = ERP.ToString("###000") & "0"
                'reverse the string so that the LEFT$ function will left justify the number
                VertLabel = StrReverse(VertLabel)
                'left justify to create PT2 file header
                Do
                    If Len(VertLabel) > 5 Then Exit Do
                    VertLabel = VertLabel & " "
                Loop
                'restore correct direction
                VertLabel = StrReverse(VertLabel)

                'calculate vertical component for the first part of the file label
                Field = Elmagfld(j) * ExportVpolArray(180)
                If Field < 1 / 1000 Then Field = 1 / 1000
                ERP = Field * 1000
                HField = ERP.ToString("###0")
                HField = StrReverse(HField)
                Do
                    If Len(HField) > 4 Then Exit Do
                    HField = HField & " "
                Loop
                HField = StrReverse(HField)
                PrintLine(1, "HORZ: " & HorzLabel & "   VERT: " & VertLabel & "   FIELD:" & HField)
            Next j

            'write the rest of the elevation pattern for the second half
            'data is entered in reverse order
            For j = ElNumPnts To 101 Step -1
                'create LABEL
                ERP = (360 - ELang(j)) * 10
                VertLabel = ERP.ToString("###000") & "0"
                'reverse the string so that the LEFT$ function will left justify the number
                VertLabel = StrReverse(VertLabel)
                'left justify to create PT2 file header
                Do
                    If Len(VertLabel) > 5 Then Exit Do
                    VertLabel = VertLabel & " "
                Loop
                'restore correct direction
                VertLabel = StrReverse(VertLabel)

                'calculate vertical component for the first part of the file label
                Field = Elmagfld(j) * ExportVpolArray(0)
                If Field < 1 / 1000 Then Field = 1 / 1000
                ERP = Field * 1000
                HField = ERP.ToString("###0")
                HField = StrReverse(HField)
                Do
                    If Len(HField) > 4 Then Exit Do
                    HField = HField & " "
                Loop
                HField = StrReverse(HField)

                'finally, write the vertical lines to the file.
                PrintLine(1, "HORZ: " & HorzLabel & "   VERT: " & VertLabel & "   FIELD:" & HField)
            Next j

            'close dialog file
            FileClose(1)
        End If


        Exit Sub

HandleError:
        MsgBox("Error " & Err.Number & "   " & ErrorToString(Err.Number))

        Exit Sub
    End Sub

    ''' <summary>
    ''' Writes a "360,0,1" header, then one value per line for azimuth 0 to 359. Values are not
    ''' floored, unlike the other two formats. The vertical file is written before the horizontal
    ''' one.
    ''' </summary>
    Sub Save_VSoft_Azimuth()
        '*************************************************************************************
        'save azimuth pattern in VSoft ASCII format for upload to VSoftLib, the VSoft patterm
        'database.
        '*************************************************************************************

        Dim n As Integer

        On Error GoTo HandleError

        If frmExport.rbBoth.Checked = True Or frmExport.rbVerticalOnly.Checked = True Then
            'open file
            FileOpen(1, ExportVFileName, OpenMode.Output)

            PrintLine(1, "360,0,1")
            For n = 0 To 359
                PrintLine(1, ExportVpolArray(n))
            Next n
            FileClose(1)
        End If

        If frmExport.rbBoth.Checked = True Or frmExport.rbHorizontalOnly.Checked = True Then
            'open file
            FileOpen(1, ExportHFilename, OpenMode.Output)

            PrintLine(1, "360,0,1")
            For n = 0 To 359
                PrintLine(1, ExportHpolArray(n))
            Next n
            FileClose(1)
        End If

        Exit Sub

HandleError:
        MsgBox("Error " & Err.Number & "    " & ErrorToString(Err.Number))
        ' Closes file number 1 if the error happened while it was open, so the next export can
        ' open it again.
        FileClose(1)

        Exit Sub
    End Sub

End Module
