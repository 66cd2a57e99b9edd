' Reads one pipe record and one check-valve record from delimited import text into model objects,
' and merges junction-type scenario data from a scenario string and its parent string. Each parser
' moves a single position cursor forward through the text one field at a time, so the order of
' reads must match the order in which the text was written. A field read out of turn shifts every
' later field. Both object parsers call SetLoadFlagForObj(True) before the first field and
' SetLoadFlagForObj(False) after the last. The scenario builder reads the scenario and parent
' strings in step, field by field, and appends each merged field to its returned string.
Option Strict Off
Option Explicit On

Imports Northwoods.Go

Partial Module ImpulseImport

    ''' <summary>
    ''' Fills LocalPipeObj from DataString with a cursor that lives only in this method. Counted
    ''' sections (segments, vertices, design alerts) read their own count and then that many
    ''' entries. Some fields exist only for certain fluid types. The notes field is taken as a
    ''' length-prefixed slice rather than through a helper.
    ''' </summary>
    Friend Sub ParsePipeDataFromImpulse(ByRef LocalPipeObj As CPipe, ByRef DataString As String)

        'Purpose: Parse a string of RunTime data for a single pipe

        If EXE_Mode Then On Error Resume Next

        Dim ErrFlag As Integer
        Dim Ipos As Integer
        Dim ViscObj As CViscosityModel
        Dim LOOPCTR As Integer
        Dim SepType As Integer
        Dim tempBool As Boolean
        Dim tempFlowDbl As Double
        Dim tempSng1 As Single
        Dim tempInt As Integer
        Dim LengthX As Single
        Dim tempInt2 As Integer
        Dim tempLng As Integer
        Dim tempSingle As Single
        Dim tempString As String
        Dim tempStr4 As String
        Dim LabelX As Single
        Dim LabelY As Single
        Dim LabelZ As Single

        ' Opens the loading bracket for the pipe; the matching False call comes after the last
        ' field is read.
        LocalPipeObj.SetLoadFlagForObj(True)

        'INITIALIZE VARIABLES
        Ipos = 1
        ' Ipos starts at 1, and the Notes block converts this one-based position to the zero-based
        ' index Substring expects; SepType stays 0 for every helper call in this method.
        SepType = 0

        'PARSE THE PIPE OBJECT DATA
        With LocalPipeObj
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .Number = tempInt
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .Name = tempString
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .LengthUnits = tempString
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .ElevationUnits = tempString
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .BeginElevation = tempSingle

            'LENGTH SEGMENTS
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            ' Existing segments are cleared first, so parsing into a pipe that already has
            ' segments replaces them instead of appending; a count of zero or less makes the loop
            ' below run no times.
            .ClearAllLengthSegments()
            ' Each length segment is stored as two consecutive singles: the length and a second
            ' value, handed to AddLengthSegment in that order.
            For LOOPCTR = 1 To tempInt
                GetSingleData(DataString, Ipos, SepType, LengthX, ErrFlag)
                GetSingleData(DataString, Ipos, SepType, tempSng1, ErrFlag)
                .AddLengthSegment(LengthX, tempSng1)
            Next LOOPCTR

            'VERTICES
            GetIntegerData(DataString, Ipos, SepType, .VertexType, ErrFlag)
            ' Vertex count; each vertex is three singles in twips.
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            For LOOPCTR = 1 To tempInt
                GetSingleData(DataString, Ipos, SepType, LabelX, ErrFlag)
                GetSingleData(DataString, Ipos, SepType, LabelY, ErrFlag)
                GetSingleData(DataString, Ipos, SepType, LabelZ, ErrFlag)
                ' Z is read and converted to keep the cursor aligned, but only X and Y are passed
                ' to AddPoint; Z is scaled with the Y conversion.
                LabelX = ConvertTwipsToPixelsX(LabelX)
                LabelY = ConvertTwipsToPixelsY(LabelY)
                LabelZ = ConvertTwipsToPixelsY(LabelZ)
                ' Points are appended to the link's stroke in file order. The CType cast raises an
                ' error if RealLink is not a GoStroke, and under On Error Resume Next that point
                ' is skipped.
                CType(LocalPipeObj.GoPipe.RealLink, GoStroke).AddPoint(LabelX, LabelY)
            Next LOOPCTR

            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .ActualXYZUnits = tempString
            GetBooleanData(DataString, Ipos, SepType, tempBool, ErrFlag)
            .Defined = tempBool
            GetBooleanData(DataString, Ipos, SepType, tempBool, ErrFlag)
            .Locked = tempBool
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .UpstreamJctLabel = tempInt
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .DownstreamJctLabel = tempInt
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .ID = tempSingle
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .IDUnits = tempString
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .RoughnessDB = tempString
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .RoughnessType = tempInt
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .Roughness = tempSingle
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .RoughnessUnits = tempString

            'VISCOSITY MODEL
            ViscObj = Nothing
            ' A fresh viscosity model parses its own block starting at the current cursor; the
            ' fields after it are read from wherever that parse leaves Ipos.
            ViscObj = New CViscosityModel
            ViscObj.ParseData(DataString, Ipos)
            .ViscosityData = ViscObj
            ' Only the local reference is dropped; the pipe keeps the model through ViscosityData.
            ViscObj = Nothing

            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .Geometry = tempInt
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .Material = tempString
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .Size = tempString
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .MaterialType = tempString
            ' Runs only after material, size and material type have all been read, because it
            ' takes all three together.
            ConvertOldAFTMaterial(.Material, .Size, .MaterialType)

            'LOSSES
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .Losses = tempSingle
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            ' The additional-loss string may begin with a version tag as long as
            ' AddLossMgr.addLossVer; a string shorter than the tag is treated as having no losses.
            If tempString.Length < AddLossMgr.addLossVer.Length Then
                .PipeLossString = ""
            Else
                tempStr4 = tempString.Substring(0, AddLossMgr.addLossVer.Length)
                ' The tag literals are three characters long, so they can only match when
                ' addLossVer is also three characters long; otherwise every string goes to Case
                ' Else.
                Select Case tempStr4
                    Case "06 "
                        tempString = RightX(tempString, AddLossMgr.addLossVer.Length)
                    ' Version 05 strings are passed through the F5 converter only, while untagged
                    ' strings below go through F4 first and then F5.
                    Case "05 "
                        tempString = RightX(tempString, AddLossMgr.addLossVer.Length)
                        tempString = ConvertF5AddLossString(tempString)
                        ' If the converter produced nothing but the pipe has a positive lumped
                        ' loss, a single entry is built as 800:1:<Losses>:-1. For example, Losses
                        ' of 2.5 becomes "800:1:" & ToSTR(2.5) & ":-1".
                        If .Losses > 0 And EmptyString(tempString) Then
                            tempString = ToSTR(800) & ":1:" & ToSTR(.Losses) & ":-1"
                        End If
                    ' Any other prefix is treated as older data and converted in two stages, F4
                    ' and then F5; that order matters because the F5 converter receives the F4
                    ' output.
                    Case Else
                        tempString = ConvertF4AddLossString(tempString)
                        tempString = ConvertF5AddLossString(tempString)
                        If .Losses > 0 And EmptyString(tempString) Then
                            tempString = ToSTR(800) & ":1:" & ToSTR(.Losses) & ":-1"
                        End If
                End Select
                ' Whatever string is left after conversion is stored; an empty result leaves
                ' PipeLossString as "".
                If EmptyString(tempString) Then
                    .PipeLossString = ""
                Else
                    .PipeLossString = tempString
                End If
            End If

            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            ' The design factor is stored under the diaInput index, the same index ScalingFactor
            ' uses at the end of the record.
            .DesignFactor(diaChangeEnum.diaInput) = tempSingle
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .DesignFactorLosses = tempSingle

            'INITIAL FLOW
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .InitialFlowType = tempInt
            GetDoubleData(DataString, Ipos, SepType, tempFlowDbl, ErrFlag)
            .InitialFlow = tempFlowDbl
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .InitialFlowUnits = tempString

            'FLUID DATA
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .FluidType = tempInt
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .FluidName = tempString
            ' "None" is the file's marker for an absent value and is stored as an empty string;
            ' the same mapping is applied to pressure units, temperature units and PipeClosedBy.
            .FluidName = If(.FluidName = "None", "", .FluidName)
            ' Only fluid types 2, 3, 4, 6 and 7 carry a pressure and pressure-units pair. For any
            ' other type those two fields are absent, so reading them would misalign every field
            ' after this point.
            Select Case .FluidType
                Case 2, 3, 4, 6, 7
                    GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
                    .FluidPressure = tempSingle
                    GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
                    .FluidPressureUnits = tempString
                    .FluidPressureUnits = If(.FluidPressureUnits = "None", "", .FluidPressureUnits)
            End Select
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .FluidTemperature = tempSingle
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .FluidTemperatureUnits = tempString
            .FluidTemperatureUnits = If(.FluidTemperatureUnits = "None", "", .FluidTemperatureUnits)
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .FluidDensity = tempSingle
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .FluidDensityUnits = tempString
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .FluidViscosity = tempSingle
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .FluidViscosityUnits = tempString
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .FluidBulkModulus = tempSingle
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .FluidBulkModulusUnits = tempString
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .FluidVaporPressure = tempSingle
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .FluidVaporPressureUnits = tempString

            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .ModelStatus = tempInt
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .PipeClosedBy = tempString
            .PipeClosedBy = If(.PipeClosedBy = "None", "", .PipeClosedBy)
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .WorkspaceID = tempInt

            'LABEL LOCATIONS
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            ' Label positions are stored as twip offsets from the pipe's centre. Each offset is
            ' converted to pixels and added to whatever XCenter and YCenter the pipe reports at
            ' this point.
            .LabelX = .XCenter + ConvertTwipsToPixelsX(tempSingle)
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .LabelY = .YCenter + ConvertTwipsToPixelsY(tempSingle)
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .VRLabelX = .XCenter + ConvertTwipsToPixelsX(tempSingle)
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .VRLabelY = .YCenter + ConvertTwipsToPixelsY(tempSingle)

            'DISPLAY OPTIONS
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .ShowNameNum = tempInt
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .ShowOnWorkspace = tempInt
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .ShowInModelData = tempInt
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .ShowInOutput = tempInt
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .ShowOnVR = tempInt
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            ' -1 means no colour. Any other integer is an OLE colour with red in the low byte; for
            ' example, 255 gives red.
            If tempInt = -1 Then
                .PipeColor = Color.Empty
            Else
                .PipeColor = ColorTranslator.FromOle(tempInt)
            End If
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .PipeStyle = tempInt
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .PipeThickness = tempInt

            'DESIGN ALERTS
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            ' Alerts are cleared before the loop so reparsing does not duplicate them.
            .ClearAllDesignAlerts()
            For LOOPCTR = 1 To tempInt
                ' Each old-format alert is four fields: an integer id, an integer flag, a single
                ' value and a string.
                GetIntegerData(DataString, Ipos, SepType, tempLng, ErrFlag)
                GetIntegerData(DataString, Ipos, SepType, tempInt2, ErrFlag)
                ' The flag read from the file is inverted: 1 becomes 0, and every other value
                ' becomes 1.
                If tempInt2 = 1 Then
                    tempInt2 = 0
                Else
                    tempInt2 = 1
                End If
                GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
                GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
                If tempInt2 = 2 Then
                    .AddDesignAlert(tempLng, 2)
                Else
                    ' The old alert is converted and registered with DesignAlertMgr, which returns
                    ' an index into DesignAlertSet; the pipe stores that set's DASetID. Reusing
                    ' tempInt here does not change the loop's iteration count, because a VB For
                    ' evaluates its upper bound once.
                    tempInt = DesignAlertMgr.ConvertAndAddOldDA(tempLng, tempInt2, tempSingle, tempString)
                    .AddDesignAlert(DesignAlertMgr.DesignAlertSet(tempInt).DASetID, 2)
                End If
            Next LOOPCTR

            'NOTES
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            ' Notes are a length-prefixed run of raw text. For example, with Ipos = 10 and length
            ' 5 on a 14-character string, the test 14 <= 14 passes and characters 10 to 14 are
            ' taken. Ipos then becomes 16, skipping the separator after the text. A zero length,
            ' or a length that would run past the end, skips only one character.
            If tempInt > 0 And Ipos + tempInt - 1 <= DataString.Length Then
                .Notes = DataString.Substring(Ipos - 1, tempInt)
                Ipos = Ipos + tempInt + 1
            Else
                Ipos = Ipos + 1
            End If

            'WORKSPACE LABEL FONT
            GetBooleanData(DataString, Ipos, SepType, tempBool, ErrFlag)
            .WSLabelDefaultLocation = tempBool
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .WSLabelFontname = tempString
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .WSLabelFontSize = tempSingle
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .WSLabelFontBold = tempInt
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .WSLabelFontItalic = tempInt
            ' A font name of "None" clears the font object; the bold and italic values read above
            ' are still assigned.
            If .WSLabelFontname = "None" Then
                .WSLabelFont = Nothing
            End If
            ' This integer is read to keep the cursor aligned; the label colour is set to
            ' Color.Empty whatever its value.
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .WSLabelColor = Color.Empty

            'TRANSIENT DATA
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .WallThickness = tempSingle
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .WallThicknessUnits = tempString
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .ModulusElasticity = tempSingle
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .ModulusElasticityUnits = tempString
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .PoissonRatio = tempSingle
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .WavespeedSource = tempInt
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .Wavespeed = tempSingle
            GetStringData(DataString, Ipos, SepType, tempString, ErrFlag)
            .WavespeedUnits = tempString
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .B = tempSingle
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .NSections = tempInt
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .RestraintType = tempInt
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .RestraintValue = tempSingle
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .TransientOutputType = tempInt
            ' The section count is fixed at 5, and the loop fills TransientOutputSectionsUser at
            ' indexes 1 to 5.
            .NumTransientOutputSections = 5
            For LOOPCTR = 1 To 5
                GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
                .TransientOutputSectionsUser(LOOPCTR) = tempInt
            Next LOOPCTR

            ' tempInt is preset to 1, so the preset is what is stored whenever GetIntegerData does
            ' not assign its output.
            tempInt = 1
            GetIntegerData(DataString, Ipos, SepType, tempInt, ErrFlag)
            .NumParallelPipes = tempInt
            ' Likewise, -1 is stored as PartialFullPct if the read does not assign tempSingle.
            tempSingle = -1
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .PartialFullPct = tempSingle
            GetSingleData(DataString, Ipos, SepType, tempSingle, ErrFlag)
            .ScalingFactor(diaChangeEnum.diaInput) = tempSingle
        End With

        ' Closes the loading bracket opened before the first field.
        LocalPipeObj.SetLoadFlagForObj(False)

    End Sub

    ''' <summary>
    ''' Reads the check-valve block into LocalJctObj.JCheckValve using the caller's IPos and
    ''' SepType. Because IPos is ByRef, the caller continues reading from where this block ends. The
    ''' block has a fixed field order with one counted list, the curve-fit constants, and two nested
    ''' transient data sets.
    ''' </summary>
    Private Sub ParseJctTypeDataCheckValve(ByRef LocalJctObj As CJctCommon,
                                            ByRef DataString As String,
                                            ByRef IPos As Integer,
                                            ByRef SepType As Integer,
                                            ByRef CustomJctDataOnly As Boolean,
                                            ByRef DataStringVersion As Integer,
                                            ByRef ErrFlag As Integer
                                            )
        If EXE_Mode Then On Error Resume Next
        Dim RetBool As Boolean
        Dim i As Integer
        Dim TmpInt As Integer
        Dim TmpSng As Single
        Dim TmpStr As String

        'assign class object

        Dim CheckValveObj As CJctCheckValve = LocalJctObj.JCheckValve

        ' Opens the loading bracket for the valve; it is closed after CloseVelocityUnits is read.
        CheckValveObj.SetLoadFlagForObj(True)

        '------------------ LOSS TYPE FOR VALUES ---------------------------
        GetIntegerData(DataString, IPos, SepType, TmpInt, ErrFlag)
        ' Loss types above 1 are collapsed to 1. For example, a stored 2 becomes 1, while 0, 1 and
        ' negative values pass through unchanged.
        If TmpInt > 1 Then TmpInt = 1 'PREVIOUS SYS LOSS CURVE OBSOLETE
        CheckValveObj.LossType = TmpInt
        '------------------ PRESSURE TYPE FOR VALUES -----------------------
        GetIntegerData(DataString, IPos, SepType, TmpInt, ErrFlag)
        CheckValveObj.PressureType = TmpInt
        '------------------ PRESSURE UNITS FOR VALUES ----------------------
        GetStringData(DataString, IPos, SepType, TmpStr, ErrFlag)
        CheckValveObj.PressureUnits = TmpStr
        ''------------------ FLOW TYPE FOR VALUES --------------------------------
        GetIntegerData(DataString, IPos, SepType, TmpInt, ErrFlag)
        CheckValveObj.FlowType = TmpInt
        ''------------------ FLOW UNITS FOR VALUES -------------------------------
        GetStringData(DataString, IPos, SepType, TmpStr, ErrFlag)
        CheckValveObj.FlowUnits = TmpStr
        ''------------------ MAXIMUM CURVE FLOW ---------------------------------------
        GetSingleData(DataString, IPos, SepType, TmpSng, ErrFlag)
        CheckValveObj.MaxGraphX = TmpSng
        ''------------------ TYPE OF CURVE FIT ----------------------------------------
        GetIntegerData(DataString, IPos, SepType, TmpInt, ErrFlag)
        CheckValveObj.CurveFitType = TmpInt
        ''------------------ NUMBER OF CURVE-FIT CONSTANTS----------------------------
        GetIntegerData(DataString, IPos, SepType, TmpInt, ErrFlag)
        CheckValveObj.NumCurveFitConsts = TmpInt
        ' NumCurveFitConsts is read first and sets the count, with constants stored at zero-based
        ' indexes 0 to N-1. A count of 0 reads no constants.
        For i = 0 To CheckValveObj.NumCurveFitConsts - 1
            '------------------ CURVE FIT CONSTANTS--------------------------------------
            GetSingleData(DataString, IPos, SepType, TmpSng, ErrFlag)
            CheckValveObj.CurveFitConstant(i) = TmpSng
        Next i
        '---------------- ACTUAL VALVE STATE -------------------------------------------
        GetIntegerData(DataString, IPos, SepType, TmpInt, ErrFlag)
        CheckValveObj.ValveState = TmpInt
        ''----------- TYPE OF DESIGN DELTA P ---------------------------------
        GetIntegerData(DataString, IPos, SepType, TmpInt, ErrFlag)
        CheckValveObj.DeltaPressureType = TmpInt
        '------------------ DESIGN CONDITIONS ----------------------------------------
        GetSingleData(DataString, IPos, SepType, TmpSng, ErrFlag)
        CheckValveObj.DeltaPressure = TmpSng
        ''------------------ PRESSURE UNITS FOR DESIGN DELTA P -------------------------
        GetStringData(DataString, IPos, SepType, TmpStr, ErrFlag)
        CheckValveObj.DeltaPressureUnits = TmpStr
        ''------------------ BASE Cv ZETA FOR USER DEFINED CURVE -----------
        GetSingleData(DataString, IPos, SepType, TmpSng, ErrFlag)
        CheckValveObj.LossValueUser = TmpSng
        '------------------ BASE AREA TYPE -------------------------------------------
        GetIntegerData(DataString, IPos, SepType, TmpInt, ErrFlag)
        CheckValveObj.BaseAreaType = TmpInt
        '------------------ BASE AREA VALUES -------------------------------------------
        GetSingleData(DataString, IPos, SepType, TmpSng, ErrFlag)
        CheckValveObj.BaseAreaValue = TmpSng
        ''------------------ BASE AREA UNITS -------------------------------------------
        GetStringData(DataString, IPos, SepType, TmpStr, ErrFlag)
        CheckValveObj.BaseAreaUnits = TmpStr
        ''------------------ % DEPENDENT VALUES FOR VALUE TYPE ------------------------
        GetIntegerData(DataString, IPos, SepType, TmpInt, ErrFlag)
        CheckValveObj.PctDependentValues = TmpInt
        '------------------ PLACE HOLDER: SPECIAL JUNCTION OVERRIDE ------------------
        GetIntegerData(DataString, IPos, SepType, TmpInt, ErrFlag)
        ' The special-condition integer is kept as read.
        CheckValveObj.TransientSpecialCondition = TmpInt

        ''================== CLOSING TRANSIENT DATA ==========================================
        CheckValveObj.ClearAllTransientData(0, False)
        ' Set 0 holds the closing transient. It is cleared before parsing, and its own parser
        ' consumes its block from the shared cursor.
        CheckValveObj.TransientData(0).ParseDataSetData(DataString, IPos, True)
        ''================ OPENING TRANSIENT DATA =======================================
        CheckValveObj.ClearAllTransientData(1, False)
        ' Set 1 holds the opening transient, handled the same way. The velocity fields after it
        ' are read from where this parse leaves IPos.
        CheckValveObj.TransientData(1).ParseDataSetData(DataString, IPos, True)
        '------------------ VELOCITY AT WHICH VALVE IS CLOSED ------------------
        GetSingleData(DataString, IPos, SepType, TmpSng, ErrFlag)
        CheckValveObj.CloseVelocity = TmpSng
        ''------------------ VELOCITY UNITS AT WHICH VALVE IS CLOSED ------------------
        GetStringData(DataString, IPos, SepType, TmpStr, ErrFlag)
        CheckValveObj.CloseVelocityUnits = TmpStr

        ' Closes the loading bracket opened at the start of the method.
        LocalJctObj.JCheckValve.SetLoadFlagForObj(False)

    End Sub

    ''' <summary>
    ''' Builds the merged junction-type string by reading ScenarioString and ParentString in step,
    ''' advancing IPos and ParentPos together. Fields 1 to 31 and 34 to 37 are single strings passed
    ''' to CompareDataString, which appends to the function result. Fields 32 and 33 are raw-data
    ''' blocks handled by ScenarioMgr.BuildRawDataScenarioData, whose output is concatenated onto
    ''' the result.
    ''' </summary>
    Private Function BuildJctTypeScenarioDataFlowKnown(ByRef ActionType As Integer,
                                               ByRef IPos As Integer,
                                               ByRef ScenarioString As String,
                                               ByRef NumScenarioPipes As Integer,
                                               ByRef ParentPos As Integer,
                                               ByRef ParentString As String,
                                               ByRef NumParentPipes As Integer,
                                               ByRef SepType As Integer,
                                               ByRef JctTypeDataSource As datasourceEnum,
                                               Optional ByRef ScenarioName As String = "",
                                               Optional ByRef ScenarioAppNum As Integer = -1,
                                               Optional ByRef ScenarioDataVer As Integer = 0,
                                               Optional ByRef ParentAppNum As Integer = 0,
                                               Optional ByRef ParentDataVer As Integer = 0) As String


        'Purpose: This procedure builds scenario data based
        'on the Action/Datasource information and the requested
        'comparison

        If EXE_Mode Then On Error Resume Next

        Dim tmpStr1 As String
        Dim tmpStr2 As String
        Dim MultiScenario As datasourceEnum
        Dim tmpInt1 As Integer
        Dim tmpInt2 As Integer
        Dim tmpFlag As Boolean
        Dim LOOPCTR As Integer

        'Return string
        BuildJctTypeScenarioDataFlowKnown = ""

        '===== CHECK AND BUILD THE JUNCTION TYPE DATA (RAW DATA)
        For LOOPCTR = 1 To 31
            ' Each side's read fills its own error value, tmpInt1 or tmpInt2, and both are handed
            ' to CompareDataString along with the two strings.
            GetStringData(ScenarioString, IPos, SepType, tmpStr1, tmpInt1)
            GetStringData(ParentString, ParentPos, SepType, tmpStr2, tmpInt2)
            ' The running result is passed in so CompareDataString can append this field according
            ' to ActionType and the data source; MultiScenario is passed in the same way.
            CompareDataString(ActionType, BuildJctTypeScenarioDataFlowKnown, tmpStr1, tmpStr2, MultiScenario, JctTypeDataSource, tmpInt1, tmpInt2)
        Next LOOPCTR

        ' Field 32 is a raw-data block; the builder consumes it from both strings and returns its
        ' merged text.
        LOOPCTR = 32
        'THE BUILDER RETURNS WITH THE LAST CURVE DATA FOUND WHICH
        'SHOULD BE THE DESIGN CURVE.
        tmpStr1 = ScenarioMgr.BuildRawDataScenarioData(ActionType,
                                IPos,
                                ScenarioString,
                                ParentPos,
                                ParentString,
                                SepType,
                                MultiScenario,
                                JctTypeDataSource,
                                ScenarioName)
        BuildJctTypeScenarioDataFlowKnown = BuildJctTypeScenarioDataFlowKnown & tmpStr1

        LOOPCTR = 33
        ' Field 33 is another raw-data block read the same way, continuing from the cursors left
        ' by field 32.
        tmpStr1 = ScenarioMgr.BuildRawDataScenarioData(ActionType,
                                IPos,
                                ScenarioString,
                                ParentPos,
                                ParentString,
                                SepType,
                                MultiScenario,
                                JctTypeDataSource,
                                ScenarioName)
        BuildJctTypeScenarioDataFlowKnown = BuildJctTypeScenarioDataFlowKnown & tmpStr1

        ' The last four fields, 34 to 37, are single strings again and are merged like fields 1 to
        ' 31, for 37 field positions in all.
        For LOOPCTR = 34 To 37
            GetStringData(ScenarioString, IPos, SepType, tmpStr1, tmpInt1)
            GetStringData(ParentString, ParentPos, SepType, tmpStr2, tmpInt2)
            CompareDataString(ActionType, BuildJctTypeScenarioDataFlowKnown, tmpStr1, tmpStr2, MultiScenario, JctTypeDataSource, tmpInt1, tmpInt2)
        Next LOOPCTR

    End Function

End Module
