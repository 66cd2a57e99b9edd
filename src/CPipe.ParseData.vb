' Reads one pipe record from a delimited data string into this pipe's properties, in a fixed field
' order. A 1-based cursor advances through the string as each READMOD call reads a field. Records
' flagged as coming from older source applications or versions get converted along the way:
' coordinates, material names, loss strings, design alerts and heat-transfer data. Later fields
' are guarded by the NE status, so a shorter record leaves those properties as they were. After
' everything is read, LoadFlag is cleared and derived values are recalculated before the caller's
' LoadFlag is restored.
Partial Class CPipe

    'Read the pipe data from the data string
    Friend Overloads Sub ParseData(ByRef DataString As String, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef OrigFileVer As Single = 0)
        Dim NE As Integer
        Dim NumConstraints As Integer
        Dim VR As Boolean
        Dim Y2 As Single
        Dim NumLenSegments As Integer
        Dim X2 As Single
        Dim DAType As Integer
        Dim DANum As Integer
        Dim SingleValue As Single
        Dim y7 As String
        Dim JJJJ As Single
        Dim ISR As Integer
        Dim NumPipeVerts As Integer
        Dim PtX As Single
        Dim Y1 As Single
        Dim X1 As Single
        Dim Sized As Integer

        ' In EXE_Mode any failing statement is skipped and parsing carries on with the next one,
        ' so a bad field does not stop the load.
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim rchFlag As Boolean
        Dim IC As Boolean
        ' The caller's LoadFlag is saved here and put back at the end, so nested or repeated loads
        ' keep the outer state.
        Dim LoadFlagState As Boolean = LoadFlag
        LoadFlag = True
        IC = False
        Dim JL As Integer
        Dim II3 As Integer = 1
        Dim II1 As Integer
        Dim II As Integer
        Dim match As Boolean
        Dim sepType As Integer = 0
        rchFlag = False
        ' rchFlag marks records from the listed source applications at or below the given
        ' versions; it turns on coordinate conversion, old material conversion and relative label
        ' placement below.
        If (OrigFileAppNum = appNumbers.appNumberFathom And OrigFileVer <= 7) Or (OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer <= 4) Or (OrigFileAppNum = appNumbers.appNumberImpulse And OrigFileVer <= 4) Or (OrigFileAppNum = appNumbers.appNumberMercury And OrigFileVer <= 7) Or
           (OrigFileAppNum = appNumbers.appNumberTitan And OrigFileVer <= 4) Then
            rchFlag = True
        End If

        ' II3 is the 1-based read position shared by every READMOD call and by the nested
        ' ParseData calls, and NE carries read status between calls; each field must be read in
        ' exactly this order, or every later field shifts.
        READMOD.GetIntegerData(DataString, II3, sepType, mvarNumber, NE)
        Dim StringsDB As AFTComboBox
        Dim newResistance As CHTResistance
        Dim DBIndex As Integer
        READMOD.GetStringData(DataString, II3, sepType, mvarName, NE, True)

        READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
        LengthUnits = y7
        READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
        ' An empty elevation unit falls back to the length unit just read, so both unit fields
        ' hold values.
        If EmptyString(y7) Then y7 = LengthUnits
        ElevationUnits = y7
        READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
        BeginElevation = SingleValue
        READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
        ClearAllLengthSegments()
        ' Each length segment is a pair of singles passed straight to AddLengthSegment; a count of
        ' zero or less reads nothing and leaves the segment list cleared.
        For II = 1 To NumLenSegments
            READMOD.GetSingleData(DataString, II3, sepType, X1, NE)
            READMOD.GetSingleData(DataString, II3, sepType, Y2, NE)
            AddLengthSegment(X1, Y2)
        Next

        READMOD.GetIntegerData(DataString, II3, sepType, VertexType, NE)
        READMOD.GetIntegerData(DataString, II3, sepType, NumPipeVerts, NE)
        ' Each vertex takes at least one character of the string, so a count above the string
        ' length, or a negative one, cannot be genuine and is treated as zero. For example, a
        ' count of 5000 in a 300-character string gives no vertices.
        If NumPipeVerts < 0 OrElse NumPipeVerts > DataString.Length Then NumPipeVerts = 0
        ' ReDim sets the upper bound to NumPipeVerts, so the arrays have one more slot than the
        ' loop below fills (indices 0 to NumPipeVerts - 1).
        ReDim mvarXactual(NumPipeVerts)
        ReDim mvarYactual(NumPipeVerts)
        ReDim mvarZactual(NumPipeVerts)
        For II = 0 To NumPipeVerts - 1
            READMOD.GetSingleData(DataString, II3, sepType, PtX, NE)
            READMOD.GetSingleData(DataString, II3, sepType, Y1, NE)
            ' For records flagged by rchFlag, both plan coordinates go through
            ' ConvertTwipsToPixelsX/Y before the point is added to the drawing link.
            If rchFlag Then
                PtX = ConvertTwipsToPixelsX(PtX)
                Y1 = ConvertTwipsToPixelsY(Y1)
            End If
            mGoPipe.RealLink.AddPoint(PtX, Y1)

            ' A Z value is read for every vertex; the three actual-coordinate values follow only
            ' when VertexType is 1, so the vertex type decides how many fields each vertex uses.
            READMOD.GetSingleData(DataString, II3, sepType, mvarZ(II), NE)
            If VertexType = 1 Then
                READMOD.GetSingleData(DataString, II3, sepType, mvarXactual(II), NE)
                READMOD.GetSingleData(DataString, II3, sepType, mvarYactual(II), NE)
                READMOD.GetSingleData(DataString, II3, sepType, mvarZactual(II), NE)
            End If
        Next


        READMOD.GetStringData(DataString, II3, sepType, ActualXYZUnits, NE, True)
        READMOD.GetBooleanData(DataString, II3, sepType, Defined, NE)
        READMOD.GetBooleanData(DataString, II3, sepType, Locked, NE)
        READMOD.GetIntegerData(DataString, II3, sepType, UpstreamJctLabel, NE)
        READMOD.GetIntegerData(DataString, II3, sepType, DownstreamJctLabel, NE)
        READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
        ID = SingleValue
        READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
        IDUnits = y7
        READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
        NonCylinderDimension1 = SingleValue
        READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
        NonCylinderDimension1Units = y7
        READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
        NonCylinderDimension2 = SingleValue
        READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
        NonCylinderDimension2Units = y7
        READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
        RoughnessDB = y7
        READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
        RoughnessType = NumLenSegments

        READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
        Roughness = SingleValue
        READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
        RoughnessUnits = y7

        ' A fresh viscosity model parses its own fields from the same cursor. Its model type is
        ' then forced to 0 whatever the record held.
        mvarViscosityData = Nothing
        mvarViscosityData = New CViscosityModel
        mvarViscosityData.ParseData(DataString, II3)
        mvarViscosityData.ViscosityModel = 0 'Constant at Current

        READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
        Geometry = NumLenSegments
        READMOD.GetStringData(DataString, II3, sepType, Material, NE, True)
        READMOD.GetStringData(DataString, II3, sepType, Size, NE, True)
        READMOD.GetStringData(DataString, II3, sepType, MaterialType, NE, True)
        ' Steel entries whose type code ends in "S" and does not start with "X" are renamed. For
        ' example, "40S" becomes Stainless Steel, while "XS" stays Steel; a one-character type is
        ' not checked.
        If Material = "Steel" And MaterialType.Length > 1 Then
            If MaterialType.Substring(MaterialType.Length - 1) = "S" And Not MaterialType.Substring(0, 1) = "X" Then
                Material = "Stainless Steel"
            End If
        End If
        ' Records from older sources go through ConvertOldAFTMaterial. Otherwise, stainless
        ' entries from the two version cases below get an "S" added to their type when the type
        ' without it is not found in the pipe database.
        If rchFlag Then
            ConvertOldAFTMaterial(Material, Size, MaterialType)
        ElseIf Material = "Stainless Steel - ANSI" Then
            If OrigFileAppNum = appNumbers.appNumberFathom And OrigFileVer = 8 Then
                If ToUpperAFT(MaterialType.Substring(MaterialType.Length - 1)) <> "S" Then
                    If IsPipeMSTInDatabase(Material, Size, MaterialType) = False Then 'Not in database, add S.
                        MaterialType = MaterialType & "S"
                    End If
                End If
            ElseIf OrigFileAppNum = appNumbers.appNumberCurrent And GetAppNumber("") = 1 And GetAppVersion("") = 8 Then

                If ToUpperAFT(MaterialType.Substring(MaterialType.Length - 1)) <> "S" Then
                    If IsPipeMSTInDatabase(Material, Size, MaterialType) = False Then 'Not in database, add S.
                        MaterialType = MaterialType & "S"
                    End If
                End If
            End If
        End If
        ' The roughness type is checked against the list that Load_Roughness_Text fills; an
        ' unknown value is replaced and its units set to "None".
        StringsDB = New AFTComboBox
        Load_Roughness_Text(StringsDB)
        match = False
        For DBIndex = 0 To StringsDB.AFTList.Count - 1
            If StringsDB.AFTList.Item(DBIndex).Value = RoughnessType Then match = True
        Next
        If match = False Then
            ' With an equivalent-length alternate loss method (English or Metric) the replacement
            ' type is 3; otherwise it is the parameter data's default loss type.
            Select Case COMPDATA.SystemData.AltLossFactorMethod
                Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                    RoughnessType = 3
                Case Else
                    RoughnessType = COMPDATA.ParameterData.LossType
            End Select
            RoughnessUnits = "None"
        End If
        ' mvarLosses is read before the loss string because the string conversions below may build
        ' an entry from it.
        READMOD.GetSingleData(DataString, II3, sepType, mvarLosses, NE)
        READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
        ' The loss string starts with a version prefix whose length is that of addLossVer; a
        ' string shorter than the prefix clears PipeLossString.
        If y7.Length < COMPDATA.AddLossMgr.addLossVer.Length Then
            PipeLossString = ""
        Else
            ' "06 " strings only have the prefix handled by RightX, "05 " strings also go through
            ' ConvertF5AddLossString, and any other string is converted through F4 and then F5 in
            ' turn.
            Select Case y7.Substring(0, COMPDATA.AddLossMgr.addLossVer.Length)
                Case "06 "
                    y7 = RightX(y7, COMPDATA.AddLossMgr.addLossVer.Length)
                Case "05 "
                    y7 = RightX(y7, COMPDATA.AddLossMgr.addLossVer.Length)
                    y7 = ConvertF5AddLossString(y7)
                    ' When conversion leaves nothing but a positive loss value was stored, a
                    ' single entry is built from code 800, 1, the loss value and -1. For example,
                    ' losses of 2.5 give roughly "800:1:2.5:-1".
                    If mvarLosses > 0.0 And EmptyString(y7) Then
                        y7 = ToSTR(800) & ":1:" & CDecimalWrite(ToSTR(mvarLosses)) & ":-1"
                    End If
                Case Else
                    y7 = ConvertF4AddLossString(y7)
                    y7 = ConvertF5AddLossString(y7)
                    If mvarLosses > 0.0 And EmptyString(y7) Then
                        y7 = ToSTR(800) & ":1:" & CDecimalWrite(ToSTR(mvarLosses)) & ":-1"
                    End If
            End Select
            If EmptyString(y7) Then
                PipeLossString = ""
            Else
                PipeLossString = y7
            End If
        End If

        READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
        DesignFactor(diaChangeEnum.diaInput) = SingleValue
        READMOD.GetSingleData(DataString, II3, sepType, DesignFactorLosses, NE)
        ' The flow-type integer is still taken from the string, so InitialFlow is read from the
        ' correct position even though the type is then set to 1.
        READMOD.GetIntegerData(DataString, II3, sepType, InitialFlowType, NE)
        InitialFlowType = 1
        READMOD.GetDoubleData(DataString, II3, sepType, InitialFlow, NE)
        READMOD.GetStringData(DataString, II3, sepType, InitialFlowUnits, NE, True)
        READMOD.GetIntegerData(DataString, II3, sepType, FluidType, NE)
        READMOD.GetStringData(DataString, II3, sepType, FluidName, NE, True)
        ' "None" stands for an empty name in the string, so it is turned back into an empty
        ' string; the same applies to the units and the closed-by text below.
        FluidName = AddFluidComma(FluidName, True)
        FluidName = If(FluidName = "None", "", FluidName)
        ' Pressure and its units are present only for fluid types 2, 3, 4, 6 and 7; for any other
        ' type these two fields are not in the string, so they must not be read.
        Select Case FluidType
            Case 2, 3, 4, 6, 7
                READMOD.GetSingleData(DataString, II3, sepType, FluidPressure, NE)
                READMOD.GetStringData(DataString, II3, sepType, FluidPressureUnits, NE, True)
                FluidPressureUnits = If(FluidPressureUnits = "None", "", FluidPressureUnits)
        End Select

        READMOD.GetSingleData(DataString, II3, sepType, FluidTemperature, NE)
        READMOD.GetStringData(DataString, II3, sepType, FluidTemperatureUnits, NE, True)
        FluidTemperatureUnits = If(FluidTemperatureUnits = "None", "", FluidTemperatureUnits)
        READMOD.GetSingleData(DataString, II3, sepType, FluidDensity, NE)
        READMOD.GetStringData(DataString, II3, sepType, FluidDensityUnits, NE, True)
        READMOD.GetSingleData(DataString, II3, sepType, FluidViscosity, NE)
        READMOD.GetStringData(DataString, II3, sepType, FluidViscosityUnits, NE, True)
        READMOD.GetSingleData(DataString, II3, sepType, FluidVaporPressure, NE)
        READMOD.GetStringData(DataString, II3, sepType, FluidVaporPressureUnits, NE, True)
        READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
        SpecialCondition = NumLenSegments
        READMOD.GetIntegerData(DataString, II3, sepType, ModelStatus, NE)

        'Initialize Closed By
        READMOD.GetStringData(DataString, II3, sepType, PipeClosedBy, NE, True)

        PipeClosedBy = If(PipeClosedBy = "None", "", PipeClosedBy)
        READMOD.GetIntegerData(DataString, II3, sepType, WorkspaceID, NE)
        READMOD.GetSingleData(DataString, II3, sepType, X2, NE)
        READMOD.GetSingleData(DataString, II3, sepType, JJJJ, NE)
        ' Older records store the label position as an offset from the pipe centre and need
        ' converting; newer records store absolute coordinates.
        If rchFlag Then
            LabelX = XCenter + ConvertTwipsToPixelsX(X2)
            LabelY = YCenter + ConvertTwipsToPixelsY(JJJJ)
        Else
            LabelX = X2
            LabelY = JJJJ
        End If
        READMOD.GetSingleData(DataString, II3, sepType, VRLabelX, NE)
        READMOD.GetSingleData(DataString, II3, sepType, VRLabelY, NE)
        ' VR label values at or below -99999 are left as read, even for older records, so they are
        ' neither converted nor offset.
        If rchFlag And VRLabelX > -99999 Then
            VRLabelX = ConvertTwipsToPixelsX(VRLabelX)
            VRLabelY = ConvertTwipsToPixelsY(VRLabelY)

            VRLabelX = XCenter + VRLabelX
            VRLabelY = YCenter + VRLabelY
        End If
        READMOD.GetIntegerData(DataString, II3, sepType, ShowNameNum, NE)
        READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
        READMOD.GetIntegerData(DataString, II3, sepType, ShowInModelData, NE)
        READMOD.GetIntegerData(DataString, II3, sepType, ShowInOutput, NE)
        READMOD.GetIntegerData(DataString, II3, sepType, ShowOnVR, NE)
        READMOD.GetIntegerData(DataString, II3, sepType, Sized, NE)
        ' -1 means no custom colour; any other integer is read as an OLE colour value.
        If Sized = -1 Then
            PipeColor = Color.Empty
        Else
            PipeColor = System.Drawing.ColorTranslator.FromOle(Sized)
        End If

        READMOD.GetIntegerData(DataString, II3, sepType, PipeStyle, NE)
        READMOD.GetIntegerData(DataString, II3, sepType, PipeThickness, NE)
        ' Records from this exact source and version have colour, style and thickness reset to the
        ' defaults Empty and -1.
        If OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer = 2.0 Then
            PipeColor = Color.Empty
            PipeStyle = -1
            PipeThickness = -1
        End If

        READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
        HeatTransferModel = NumLenSegments 'HeatTransferModelEnum
        READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
        U = SingleValue
        READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
        U_Units = y7
        READMOD.GetIntegerData(DataString, II3, sepType, Internal_hc, NE)
        READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
        AmbientTemperature = SingleValue
        READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
        AmbientTemperatureUnits = y7
        READMOD.GetSingleData(DataString, II3, sepType, HTAreaRatio, NE)
        ' A non-positive area ratio would wipe out the heat transfer area, so it is set to 1.
        If HTAreaRatio <= 0.0 Then
            HTAreaRatio = 1
        End If


        ' IC marks two specific older versions whose records lack the resistance fields; it skips
        ' those reads and later builds the resistances from U and Internal_hc instead.
        If OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer = 2 Then
            IC = True
        ElseIf OrigFileAppNum = appNumbers.appNumberFathom And OrigFileVer = 4 Then
            IC = True
        End If

        READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
        ClearAllDesignAlerts()
        For II = 1 To NumLenSegments
            READMOD.GetIntegerData(DataString, II3, sepType, DANum, NE)
            READMOD.GetIntegerData(DataString, II3, sepType, DAType, NE)
            'Older files store the setpoint type inverted, so it is swapped on upgrade.
            Select Case OrigFileAppNum
                Case appNumbers.appNumberFathom, appNumbers.appNumberMercury

                    If OrigFileVer <= 7 Then
                        ' For older records, type 1 becomes 0, type 2 stays 2, and any other value
                        ' becomes 1. For example, a stored 0 ends up as 1.
                        If DAType = 1 Then DAType = 0 Else If DAType <> 2 Then DAType = 1
                    End If
                Case appNumbers.appNumberArrow, appNumbers.appNumberImpulse, appNumbers.appNumberTitan
                    If OrigFileVer <= 4 Then
                        If DAType = 1 Then DAType = 0 Else If DAType <> 2 Then DAType = 1
                    End If

            End Select
            READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
            READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)

            ' Type 2 alerts are added by their own number. Others are converted through the design
            ' alert manager, which returns an index into DesignAlertSet, and that set's DASetID is
            ' added.
            If DAType = 2 Then
                AddDesignAlert(DANum, 2)

            Else
                NumLenSegments = COMPDATA.DesignAlertMgr.ConvertAndAddOldDA(DANum, DAType, SingleValue, y7)

                AddDesignAlert(COMPDATA.DesignAlertMgr.DesignAlertSet(NumLenSegments).DASetID, 2)
            End If

        Next

        ' Notes are stored as a length followed by raw text, because the text may contain
        ' separators. Substring needs II3 - 1 because the cursor is 1-based. For example, II3 = 50
        ' with length 10 takes characters 50 to 59, and the cursor moves to 61, past one
        ' separator.
        READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
        If NumLenSegments > 0 And II3 + NumLenSegments - 1 <= DataString.Length Then
            Notes = DataString.Substring(II3 - 1, NumLenSegments)
            II3 = II3 + NumLenSegments + 1
        Else
            ' A zero length, or one that runs past the end, only skips a separator, and Notes
            ' keeps its value.
            II3 = II3 + 1
        End If
        READMOD.GetSingleData(DataString, II3, sepType, DesignFactorHeatTransfer, NE)
        READMOD.GetBooleanData(DataString, II3, sepType, WSLabelDefaultLocation, NE)
        READMOD.GetStringData(DataString, II3, sepType, WSLabelFontname, NE, True)
        READMOD.GetSingleData(DataString, II3, sepType, WSLabelFontSize, NE)
        READMOD.GetIntegerData(DataString, II3, sepType, WSLabelFontBold, NE)
        READMOD.GetIntegerData(DataString, II3, sepType, WSLabelFontItalic, NE)
        ' An empty font name clears the font object, so the label uses no stored font.
        If EmptyString(WSLabelFontname) Then WSLabelFont = Nothing
        READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
        WSLabelColor = Color.Empty
        READMOD.GetIntegerData(DataString, II3, sepType, mvarOptimizeFlag, NE)
        ' Optimize flags -1 and 4 are both mapped to 5.
        If mvarOptimizeFlag = -1 Or mvarOptimizeFlag = 4 Then
            mvarOptimizeFlag = 5
        End If
        ' If the model uses no automated sizing, a positive flag becomes 2, except for records
        ' from the two source applications named in the empty branch, which keep the value read.
        If Not IsAutomatedSizingUsedAny() Then
            If OrigFileAppNum = appNumbers.appNumberMercury Or OrigFileAppNum = appNumbers.appNumberTitan Then
            ElseIf mvarOptimizeFlag > 0 Then
                mvarOptimizeFlag = 2
            End If
        End If
        READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
        PipeSizeRangeName = AddFluidComma(y7, True) 'Name of the range with commas
        READMOD.GetIntegerData(DataString, II3, sepType, mvarLinkData, NE)
        READMOD.GetIntegerData(DataString, II3, sepType, NumConstraints, NE)
        For II = 1 To NumConstraints
            READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
            AddConstraint(AddFluidComma(y7, True)) 'To add constraints with commas
        Next

        READMOD.GetSingleData(DataString, II3, sepType, StaticBoundaryAngle, NE)
        ' These unit and geometry fields exist only in records not marked IC.
        If Not IC Then
            READMOD.GetStringData(DataString, II3, sepType, ConductivityUnits, NE, True)
            y7 = "None"
            READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
            ThicknessUnits = y7

            READMOD.GetIntegerData(DataString, II3, sepType, ResistanceGeometry, NE)     'GeometryTypeEnum
        End If
        ClearHTResistance(0)

        'Read heat transfer resistance data
        If IC = False Then
            ' Resistances are read only while NE is still 0. Each one is stored at the index given
            ' by its own ResistanceType, so two entries of the same type leave only the last one.
            If NE = 0 Then
                READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
                'Read through each resistance
                For II = 1 To NumLenSegments
                    newResistance = Nothing
                    newResistance = New CHTResistance
                    newResistance.ParseData(DataString, II3, OrigFileAppNum, OrigFileVer)
                    DANum = newResistance.ResistanceType
                    mvarHTResistance(DANum) = Nothing
                    mvarHTResistance(DANum) = newResistance
                Next
                newResistance = Nothing
            End If

        Else
            ' Resistances 1 to 6 are given their type numbers and marked not applied. Resistance 6
            ' then takes U as its convection coefficient.
            For II = 1 To 6
                mvarHTResistance(II).ResistanceType = II
                mvarHTResistance(II).Applied = 0
            Next
            mvarHTResistance(6).Applied = True
            mvarHTResistance(6).ConvectionCoeff = U
            ' An Internal_hc of -1 becomes resistance 1's Applied value (-1 is True in VB), with a
            ' zero coefficient and the area ratio; otherwise the area ratio goes to resistance 6.
            If Internal_hc = -1 Then
                mvarHTResistance(1).Applied = Internal_hc
                mvarHTResistance(1).ConvectionCoeff = 0.0!
                mvarHTResistance(1).ConductivitySourceType = 1
                mvarHTResistance(1).HTAreaRatio = HTAreaRatio
            Else

                mvarHTResistance(1).ConductivitySourceType = 1
                mvarHTResistance(1).Applied = 0
                mvarHTResistance(6).HTAreaRatio = HTAreaRatio

            End If
            ' The values have been moved into the resistances, so the pipe-level area ratio, U and
            ' Internal_hc are reset to neutral values.
            HTAreaRatio = 1.0
            U = -1
            Internal_hc = 0
            ' Unrecognised units fall back to the preferred units at entries 15 and 10 of the
            ' parameter data.
            If UnitsExist(ConductivityUnits) = False Then ConductivityUnits = COMPDATA.ParameterData.PreferredUnits(15)
            If UnitsExist(ThicknessUnits) = False Then ThicknessUnits = COMPDATA.ParameterData.PreferredUnits(10)

        End If
        ' Records from this exact source and version lack the cost-description block, so it is not
        ' read.
        If Not (OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer = 2) Then
            READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)

            For II = 1 To NumLenSegments
                READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)

                READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
                y7 = AddFluidComma(y7, True) 'Add the commas back in
            Next

            READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
            PipeCostDBDesc = AddFluidComma(y7, True)

            READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
            AddLossCostDBDesc = AddFluidComma(y7, True)

            READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
        End If
        READMOD.GetSingleData(DataString, II3, sepType, StaticBoundaryAngleDownstream, NE)
        READMOD.GetIntegerData(DataString, II3, sepType, MomentumMixingLossUpstream, NE)
        ' The static pressure boundary is turned on when the downstream angle is positive or the
        ' upstream mixing flag is -1; neither condition turns it off.
        If StaticBoundaryAngleDownstream > 0 Then
            PipeStaticPressureBoundaryAvailable = True
        End If
        If MomentumMixingLossUpstream = -1 Then
            PipeStaticPressureBoundaryAvailable = True
        End If


        READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
        If NE = 0 Then ScalingFactor(diaChangeEnum.diaInput) = SingleValue


        READMOD.GetIntegerData(DataString, II3, sepType, KbaseComponentType, NE)
        NumLenSegments = NumParallelPipes
        READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
        NumParallelPipes = NumLenSegments
        ClearAllCostDBs()
        ' Names from a positive count are added, skipping empty ones. With no count but a read
        ' problem (NE nonzero), the pipe falls back to every cost database via "%ALL%".
        NumLenSegments = 0
        READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
        If NumLenSegments > 0 Then
            For II = 1 To NumLenSegments
                y7 = ""
                READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)

                If String.IsNullOrEmpty(y7) = False Then
                    y7 = AddFluidComma(y7, True)
                    AddCostDB(y7) 'To add cost database with commas
                End If
            Next
        ElseIf NE <> 0 Then
            AddCostDB("%ALL%")
        End If

        ' If no cost database was added, the older single description is used: "All Cost
        ' Databases" maps to "%ALL%", and any other non-empty value except "NA" is added as given.
        ' Setting it to "NA" afterwards keeps it from being applied again.
        If PipeCostDBDesc = "All Cost Databases" And mvarNumCostDBsUsed = 0 Then
            AddCostDB("%ALL%")
        ElseIf String.IsNullOrEmpty(PipeCostDBDesc) = False And
               mvarNumCostDBsUsed = 0 And Not PipeCostDBDesc = "NA" Then
            AddCostDB(PipeCostDBDesc)
        End If
        PipeCostDBDesc = "NA"

        NumLenSegments = 0
        READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
        If NumLenSegments > 0 Then
            y7 = ""
            READMOD.GetStringData(DataString, II3, sepType, y7, NE, True) 'Cost mult units
            If String.IsNullOrEmpty(y7) = False Then
                mvarCostMultUnits = y7.Trim
            End If
            ' Multipliers are merged by type into 1-based arrays. A type already present has its
            ' value replaced; a new type grows both arrays by one. For example, with types {2, 5},
            ' reading type 5 overwrites slot 2, and reading type 7 adds slot 3.
            For II = 1 To NumLenSegments
                READMOD.GetIntegerData(DataString, II3, sepType, ISR, NE)
                READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
                JL = 0
                For II1 = 1 To mvarNumCostMults
                    If CInt(mvarCostMultType(II1)) = ISR Then
                        JL = II1
                        Exit For
                    End If
                Next
                If JL = 0 Then
                    mvarNumCostMults = mvarNumCostMults + 1
                    ReDim Preserve mvarCostMultType(mvarNumCostMults)
                    ReDim Preserve mvarCostMultValue(mvarNumCostMults)
                    JL = mvarNumCostMults
                End If
                mvarCostMultType(JL) = ISR
                mvarCostMultValue(JL) = SingleValue
            Next
        End If

        READMOD.GetIntegerData(DataString, II3, sepType, NumService, NE)
        READMOD.GetStringData(DataString, II3, sepType, ServiceUnits, NE, True)
        READMOD.GetSingleData(DataString, II3, sepType, ServiceStart, NE)
        READMOD.GetSingleData(DataString, II3, sepType, ServiceEnd, NE)
        READMOD.GetIntegerData(DataString, II3, sepType, ZeroCostIfOptIsInitial, NE)
        READMOD.GetIntegerData(DataString, II3, sepType, FluidIndex, NE)

        READMOD.GetSingleData(DataString, II3, sepType, FluidBulkModulus, NE)
        READMOD.GetStringData(DataString, II3, sepType, FluidBulkModulusUnits, NE, True)
        READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
        ' From here on, assignments are guarded by NE. Once a read sets NE nonzero, the guarded
        ' blocks below are skipped, so shorter records leave those newer properties at their
        ' current values.
        If NE = 0 Then PartialFullPct = SingleValue

        If NE = 0 Then
            READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
            If NE = 0 Then WallThickness = SingleValue
            READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
            If NE = 0 Then WallThicknessUnits = y7
            READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
            If NE = 0 Then ModulusElasticity = SingleValue
            READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
            If NE = 0 Then ModulusElasticityUnits = y7
            READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
            If NE = 0 Then PoissonRatio = SingleValue
            READMOD.GetIntegerData(DataString, II3, sepType, WavespeedSource, NE) 'CalculatedEmpiricalTypeEnum
            READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
            If NE = 0 Then Wavespeed = SingleValue

            READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
            If NE = 0 Then WavespeedUnits = y7
            READMOD.GetSingleData(DataString, II3, sepType, B, NE)
            READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
            If NE = 0 Then NSections = NumLenSegments
            READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
            If NE = 0 Then RestraintType = NumLenSegments
            READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
            If NE = 0 Then RestraintValue = SingleValue
            READMOD.GetIntegerData(DataString, II3, sepType, TransientOutputType, NE)
            READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
            If NE = 0 Then NumTransientOutputSections = NumLenSegments
            For II = 1 To NumTransientOutputSectionsUser
                READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
                If NE = 0 Then TransientOutputSectionsUser(II) = NumLenSegments
            Next

        End If

        If NE = 0 Then
            READMOD.GetIntegerData(DataString, II3, sepType, NumThermalPipeSections, NE)
        End If
        If NE = 0 Then
            READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
            If NE = 0 Then HeatFluxWithConvection = SingleValue
            READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
            If NE = 0 Then HeatFluxWithConvectionUnits = y7
        End If

        If NE = 0 Then
            READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
            If NE = 0 Then ReferencePressureType = NumLenSegments
            READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
            If NE = 0 Then ReferencePressure = SingleValue
            READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
            If NE = 0 Then ReferencePressureUnits = y7
            READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE) 'reference pressure location
            If NE = 0 Then ReferencePressureLocation = NumLenSegments
        End If

        If NE = 0 Then
            READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
            If NE = 0 Then NumberOfEquivLengthTypes = NumLenSegments
            '-----PIPE EQUIV LENGTH TABLE DATA ----------------------
            For II = 1 To NumberOfEquivLengthTypes

                ' Each table entry is a subtype index followed by its quantity, and the index
                ' chooses the slot in PipeEquivLengthTableQuantities.
                READMOD.GetIntegerData(DataString, II3, sepType, NumLenSegments, NE)
                'NumLenSegments is read as the subtype index
                If NE = 0 Then
                    READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
                    If NE = 0 Then PipeEquivLengthTableQuantities(NumLenSegments) = SingleValue
                End If
            Next
        End If
        ' The total is recalculated only after all table entries are loaded, so it includes every
        ' quantity read.
        PipeTotalEquivLengthFeet = Update_Pipe_EquivLength_Total()


        READMOD.GetBooleanData(DataString, II3, sepType, VR, NE)
        If NE = 0 Then
            IncludeInSectioning = VR
        End If

        ' These ambient fluid and heat trace reads are not guarded by NE and assign whatever each
        ' read returns.
        READMOD.GetIntegerData(DataString, II3, sepType, SegmentLenghtDisplayType, NE)
        READMOD.GetIntegerData(DataString, II3, sepType, AmbientFluidDB, NE)
        READMOD.GetIntegerData(DataString, II3, sepType, AmbientFluidType, NE)
        READMOD.GetStringData(DataString, II3, sepType, AmbientFluidName, NE, True)
        READMOD.GetLongData(DataString, II3, sepType, AmbientFluidID, NE)
        READMOD.GetSingleData(DataString, II3, sepType, AmbientFluidPressure, NE)
        READMOD.GetStringData(DataString, II3, sepType, AmbientFluidPressureUnits, NE, True)
        READMOD.GetSingleData(DataString, II3, sepType, AmbientFluidVelocity, NE)
        READMOD.GetStringData(DataString, II3, sepType, AmbientFluidVelocityUnits, NE, True)
        READMOD.GetStringData(DataString, II3, sepType, PipeSoilDepthUnits, NE, True)
        READMOD.GetIntegerData(DataString, II3, sepType, AmbientFluidPhase, NE)
        READMOD.GetSingleData(DataString, II3, sepType, SingleValue, NE)
        If NE = 0 Then RockSoilRigidity = SingleValue
        READMOD.GetStringData(DataString, II3, sepType, y7, NE, True)
        If NE = 0 Then RockSoilRigidityUnits = y7

        READMOD.GetIntegerData(DataString, II3, sepType, TraceType, NE)
        READMOD.GetSingleData(DataString, II3, sepType, Me.PowerPerLen, NE)
        READMOD.GetStringData(DataString, II3, sepType, Me.PowerPerLenUnits, NE, True)
        READMOD.GetSingleData(DataString, II3, sepType, Me.NumTurnsPerLen, NE)
        READMOD.GetStringData(DataString, II3, sepType, Me.NumTurnsPerLenUnits, NE, True)
        READMOD.GetBooleanData(DataString, II3, sepType, Me.NoSnap, NE)

        'The Units need Updated because the reading of the strings corrupts these values
        ThicknessUnits = mvarThicknessUnits
        U_Units = mvarU_Units
        ' LoadFlag is cleared before the recalculations below, so they run as normal updates
        ' rather than as part of loading.
        LoadFlag = False
        ' A section count below 1 is replaced by the solution-wide thermal section count.
        If NumThermalPipeSections < 1 Then NumThermalPipeSections = COMPDATA.SolutionData.NumPipeThermSections
        ' Temporary objects are kept out of the tag register; for other pipes, the pipe number is
        ' mapped to its index.
        If Not ThisIsATempObj Then COMPDATA.PipeTagRegister.UpdateTagIndexMap(mvarNumber, PipeIndex)

        ' Derived values (area, roughness, wall thickness, convection coefficients and resistance
        ' order) are rebuilt from the loaded fields. This must stay after all reads.
        CalcPipeArea(diaChangeEnum.diaInput, False)
        RoughnessChange()
        UpdateHTWallThickness(diaChangeEnum.diaInput)
        UpdateConvCoefficients(0) '0 means: Reset model/modelfixed setting to Constant Value U, fixed value
        UpdateHTResistanceOrder()
        LoadFlag = LoadFlagState
    End Sub

End Class
