Option Strict Off
Option Explicit On

Imports System.Math
Imports EXCommon
Imports ARROWCOMMON
Imports Arrow.CodeBase.WSModel

Partial Module ImpulseImport

    'Parses and assigns data to the junction common data object data from Impulse junct(x).dat file
    Friend Sub ParseDataJctCommonFromImpulse(ByRef LocalJctObj As CJctCommon, ByRef DataString As String, _
                                          ByRef CommonJctDataOnly As Boolean, ByRef OrigFileAppNum As appNumbers, _
                                          ByRef OrigFileVer As Single, ByRef OrigJctType As Integer)

        ' CommonJctDataOnly stops after the common fields. OrigJctType is the type stored in the
        ' file, which may differ from the current JctType.
        Dim IPos As Integer
        Dim SepType As Integer
        Dim FromImpulseSparcFile As Boolean
        Dim ErrFlag As Integer = 0
        Dim ret As Integer
        Dim n As Integer
        Dim ValueBool As Boolean
        Dim ValueD As Double
        Dim ElevationValue As Single
        Dim ValueS, SingleVar As Single
        Dim TempStr As String
        Dim onbmpPtr As Integer
        Dim Iconnumber As Integer
        Dim FutureSpecialCond As Integer
        Dim DataID As Integer
        Dim LocationX As Single 'holds jct location X
        Dim LocationY As Single 'holds jct location Y
        Dim LabelX As Single 'holds WS label location X
        Dim LabelY As Single 'holds WS label location Y
        Dim VRLabelX As Single 'holds VR label location X
        Dim VRLabelY As Single 'holds VR label location Y

        ' In EXE mode a failing statement is skipped and parsing continues, so later fields keep
        ' whatever values are current.
        If EXE_Mode Then
            On Error Resume Next
        End If

        With LocalJctObj

            ' Every setter between here and SetLoadFlagForObj(0) at the end runs with updates
            ' disabled, so the closing call must stay the last step.
            .SetLoadFlagForObj(-1) 'set at beginning b/c some props call UpdateData..this allows disabling of the update

            ' The record is positional. IPos is a 1-based cursor that each Get call advances past
            ' one field, so reads cannot be reordered, added or dropped without shifting every
            ' later field.
            IPos = 1
            SepType = 0  'set to read data file

            'assume we are reading in Impulse Sparc files
            FromImpulseSparcFile = True


            'HKey
            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag) 'not needed for internal use

            'junction number
            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
            .Number = Iconnumber

            'get junc Impulse data app num
            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
            .JctDataAppNum = Iconnumber

            'get junc data vers
            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
            .JctDataVersion = Iconnumber

            'Junction name
            GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
            .Name = TempStr

            'add the first pipe to the list and define the jct type (also sets min max pipes for this jct)
            If Not .ThisIsATempObj Then
                ' A temporary object instead gets a placeholder pipe 0, and its type pipe count is
                ' reset before the real pipes are added.
                .RemoveAllPipes() 'should have none at this point...but remove all gets rid of the placeholder  0's
            Else
                If Not .SpecificJunctionType Is Nothing Then
                    .AddPipe(0, 0, True)
                    .SpecificJunctionType.NumJctTypePipes = 0
                End If
            End If

            'number of pipes
            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)

            'get connected pipe numbers

            For n = 1 To Iconnumber
                ' The pipe count comes from the field just read. A count of zero or less adds no
                ' pipes, and each pipe number is read in file order.
                GetIntegerData(DataString, IPos, SepType, onbmpPtr, ErrFlag)
                If .ThisIsATempObj = False Then
                    ret = .AddPipe(onbmpPtr, 0, False)
                Else
                    .AddPipe(onbmpPtr, 0, True)
                    If Not .SpecificJunctionType Is Nothing Then 'mod in version 2.0 to allow temp use
                        .SpecificJunctionType.NumJctTypePipes = Iconnumber
                    End If
                End If
            Next n

            'get location X and Y
            GetSingleData(DataString, IPos, SepType, LocationX, ErrFlag)
            GetSingleData(DataString, IPos, SepType, LocationY, ErrFlag)

            'get image size
            GetSingleData(DataString, IPos, SepType, ValueS, ErrFlag)

            'image size.  (note this is located on every jct type just for Sparc compatibility)
            'set variable to new image size value
            If FromImpulseSparcFile Then
                'note: do not use "numbers greater" in case of "real" occuring in "integer" cases where number is rounded.
                'select case in vb6 does not round numbers
                Select Case ValueS
                    ' Values below -0.5 keep their raw value. Codes 0 to 5 map to 100, 75, 50, 25,
                    ' 200 and 150, and anything above 5.5 maps to 100. The bounds sit half-way, so
                    ' 2.4 maps as 2 (giving 50) and 2.5 maps as 3 (giving 25).
                    Case Is < -0.5 'end of select
                    Case Is < 0.5 : ValueS = 100
                    Case Is < 1.5 : ValueS = 75
                    Case Is < 2.5 : ValueS = 50
                    Case Is < 3.5 : ValueS = 25
                    Case Is < 4.5 : ValueS = 200
                    Case Is < 5.5 : ValueS = 150
                    Case Else : ValueS = 100
                End Select
            End If


            'set spray icon size (changed in version 7.1 to allow user to size spray icon.  however it must still interpret data files prior to 7.0 and set icons to 100 for compatibility)
            If .ThisIsATempObj = True And OrigFileVer > 0 Then 'probly a better way to do this, but keep for now
                ' With OrigFileVer above zero, ImageSize is set with ThisIsATempObj cleared, so
                ' the assignment runs as for a non-temporary object. The flag is then restored to
                ' True.
                .ThisIsATempObj = False
                .ImageSize = ValueS
                .ThisIsATempObj = True
            Else
                .ImageSize = ValueS
            End If


            'get icon rotation and icon index number
            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
            .IconRotation = Iconnumber

            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
            .IconIndex = Iconnumber

            ' Index values of zero or below become 1.
            If .IconIndex <= 1 Then .IconIndex = 1 'use default if zero

            'if index and rotation are the same and types are different  use current index and set rotation to 0
            If .JctType <> OrigJctType Then
                ' ToolboxData is indexed by the current JctType. When the type differs from the
                ' file's, the stored index and rotation are replaced by the toolbox default and 0.
                .IconIndex = ToolboxData(.JctType).UserDefaultIcon
                .IconRotation = 0
            End If

            'get junc defined (cannot change the stored defined value when icon has been destroyed, this forces an open of the icon...want to do this)
            GetBooleanData(DataString, IPos, SepType, ValueBool, ErrFlag)
            .Defined = ValueBool

            'get junc locked value
            GetBooleanData(DataString, IPos, SepType, ValueBool, ErrFlag)
            .Locked = ValueBool

            'get model data (elev, pressure, temperature, flows)

            'get juncion elevation, elevation units
            GetSingleData(DataString, IPos, SepType, ElevationValue, ErrFlag)

            'get ith junction elevOrOffset values
            GetSingleData(DataString, IPos, SepType, SingleVar, ErrFlag)

            'get elev units
            GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)

            'save special condition for future use
            GetIntegerData(DataString, IPos, SepType, FutureSpecialCond, ErrFlag)

            ' Units are assigned before Elevation and again after ElevationOut. Keep both
            ' assignments in this order.
            .ElevationUnits = TempStr
            .Elevation = ElevationValue

            ' Values of 1E+30 or more mark an unset elevation and are stored as 0.
            If SingleVar >= 1.0E+30 Then SingleVar = 0 'new jct make sure we get no overflow
            .ElevationOut = SingleVar 'need set elev out before can set elevation units
            .ElevationUnits = TempStr

            'new variables for precise xyzposition for model 8/10/04
            GetSingleData(DataString, IPos, SepType, ValueS, ErrFlag)
            .XActual = ValueS

            'new variables for precise xyzposition for model 8/10/04
            GetSingleData(DataString, IPos, SepType, ValueS, ErrFlag)
            .YActual = ValueS

            'new variables for precise xyzposition for model 8/10/04
            GetSingleData(DataString, IPos, SepType, ValueS, ErrFlag)
            .ZActual = ValueS

            'new variables for precise xyzposition for model 8/10/04
            GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
            .ActualXYZUnits = TempStr

            'design factor for reliability and failer analysis in Impulse
            GetSingleData(DataString, IPos, SepType, ValueS, ErrFlag)
            .DesignFactor = ValueS

            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
            .InitialPressureType = Iconnumber

            'get junc init press
            GetDoubleData(DataString, IPos, SepType, ValueD, ErrFlag)
            .InitialPressure = ValueD

            'get junc init press units
            GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
            .InitialPressureUnits = TempStr

            'get junc init temperature
            GetDoubleData(DataString, IPos, SepType, ValueD, ErrFlag)
            .InitialTemperature = ValueD

            'get junc init temperature units
            GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
            .InitialTemperatureUnits = TempStr

            'number of initial concentration
            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
            .NumInitialConcentrations = Iconnumber

            'get new custom junctiontype name
            GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
            .CustomName = TempStr 'not implemented but string is being saved

            'get source file for the PLC Init Data
            GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
            .RawDataFileName = TempStr

            'conditions
            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)

            'get special condition
            Select Case OrigJctType
                Case CJctCommon.JctTypeEnum.gasAccumulator, CJctCommon.JctTypeEnum.noJctType, CJctCommon.JctTypeEnum.surgeTank, CJctCommon.JctTypeEnum.vacComp
                    .SpecialCondition = 0
                Case CJctCommon.JctTypeEnum.reliefValve
                    If Iconnumber = 0 Or Iconnumber = 2 Then
                        .SpecialCondition = Iconnumber
                    Else
                        .SpecialCondition = 0
                    End If
                Case Else
                    If Iconnumber = 3 Then 'force closed, sets changing closed valves to 100% open
                        .SpecialCondition = 5
                    Else
                        .SpecialCondition = Iconnumber
                    End If
            End Select


            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
            .ModelStatus = Iconnumber

            GetStringData(DataString, IPos, SepType, .JctClosedBy, ErrFlag, True)
            ' The literal "None" is stored as an empty string.
            .JctClosedBy = If(.JctClosedBy = "None", "", .JctClosedBy)


            'This is a note:  The following properties are stored in earlier version files but are not implemented in later versions
            'junction operates between = JunctionOperationEnum
            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)

            .WorkspaceID = Iconnumber

            'read in the location (X Y coord in twips for workspace label and old twip coord for VR label (this is still stored in earlier version data files)
            GetSingleData(DataString, IPos, SepType, LabelX, ErrFlag)
            GetSingleData(DataString, IPos, SepType, LabelY, ErrFlag)

            ' FromImpulseSparcFile is always True in this routine, so label positions are always
            ' converted from twips and the Else branch does not run.
            If FromImpulseSparcFile = True Then
                .LabelX = ConvertTwipsToPixelsX(LabelX)
                .LabelY = ConvertTwipsToPixelsY(LabelY)
            Else 'Arrow 8.3 data file so no conversion necessary
                .LabelX = LabelX
                .LabelY = LabelY
            End If


            'get locations for VR label.  Continue to accept old data values from pre Arrow 9.0 files.
            GetSingleData(DataString, IPos, SepType, VRLabelX, ErrFlag)
            GetSingleData(DataString, IPos, SepType, VRLabelY, ErrFlag)

            'convert twips to pixels if necessary
            If FromImpulseSparcFile Then
                ' Values at or below -999999 are kept unconverted rather than scaled.
                If VRLabelX > -999999 Then
                    .VRLabelX = ConvertTwipsToPixelsX(VRLabelX)
                Else
                    .VRLabelX = VRLabelX
                End If

                If VRLabelY > -999999 Then
                    .VRLabelY = ConvertTwipsToPixelsY(VRLabelY)
                Else
                    .VRLabelY = VRLabelY
                End If


            Else 'Arrow 8.3 data file so no conversion necessary
                .VRLabelX = VRLabelX
                .VRLabelY = VRLabelY
            End If

            'new Arrow 9.0 control to hide jct name and jct number on workspace  (if set to false display jct name on workspace)
            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
            .ShowNameNum = Iconnumber

            'parameters for whether or not pipe name and pipe number are displayed on workspace
            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
            .ShowOnWorkspace = Iconnumber

            'restricted to ImpulseMode (now model)...should remove at some point
            'parameters for whether or not pipe name and pipe number are displayed in the ModelInputOutputData (needs to be the same as above)
            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
            .ShowInModelData = Iconnumber

            'get in output table
            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
            .ShowInOutput = Iconnumber

            'get show on VR workspace

            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
            .ShowOnVR = Iconnumber

            'read in notes length
            GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
            ' Notes are raw text whose length is given by the preceding field, taken from 1-based
            ' IPos. For example, IPos 50 and length 10 give characters 50 to 59, and the cursor
            ' moves to 61, past the separator. If the length is zero or negative, or runs past the
            ' end, Notes is left unchanged and only the separator is skipped.
            If Iconnumber > 0 And (IPos + Iconnumber - 1) <= DataString.Length() Then
                .Notes = DataString.Substring(IPos - 1, Iconnumber)
                IPos = IPos + Iconnumber + 1
            Else 'no notes, normal exit
                IPos = IPos + 1
            End If

            'get more input data id for specific data types

            GetIntegerData(DataString, IPos, SepType, DataID, ErrFlag)
            ' When the first data id cannot be read, four more integer fields are consumed and
            ' discarded, and ErrFlag is cleared so the type-specific parsers below start with 0.
            If ErrFlag <> 0 Then
                DataID = -999
                GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
                GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
                GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
                GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
                ErrFlag = 0
            End If

            ' Tagged blocks follow until -999 or a failed read. Only id 1 has a body. Any other id
            ' consumes nothing, and the next integer is read as the next id.
            While DataID <> -999

                Select Case DataID
                    Case 1
                        'WS label default location
                        GetBooleanData(DataString, IPos, SepType, ValueBool, ErrFlag)
                        .WSLabelDefaultLocation = ValueBool
                        'WS label font name
                        GetStringData(DataString, IPos, SepType, TempStr, ErrFlag, True)
                        .WSLabelFontname = TempStr
                        'WS label font size
                        GetSingleData(DataString, IPos, SepType, ValueS, ErrFlag)
                        .WSLabelFontSize = ValueS
                        'WS label font Bold
                        GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
                        .WSLabelFontBold = Iconnumber
                        'WS label font Italic
                        GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
                        .WSLabelFontItalic = Iconnumber
                        ' An empty or numeric font name resets all WS label font settings to ""
                        ' and -1, overriding the size, bold and italic just read.
                        If EmptyString(.WSLabelFontname) Or IsNumeric(.WSLabelFontname) Then
                            .WSLabelFontname = ""
                            .WSLabelFontSize = -1
                            .WSLabelFontBold = -1
                            .WSLabelFontItalic = -1
                        End If
                        'WS label font color
                        GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
                        ' The color field is consumed to keep the cursor aligned, but its value is
                        ' discarded.
                        .WSLabelColor = System.Drawing.Color.Empty 'this property is no longer used as of Arrow 7.2 but is still read from earlier version data files
                        'transient output
                        GetIntegerData(DataString, IPos, SepType, Iconnumber, ErrFlag)
                        .TransientOutput = Iconnumber
                End Select

                GetIntegerData(DataString, IPos, SepType, DataID, ErrFlag)

                If ErrFlag <> 0 Then
                    DataID = -999
                End If

            End While


            'begin reading data specific to each type of junction data
            If Not CommonJctDataOnly Then

                Select Case .JctType

                    Case CJctCommon.JctTypeEnum.areaChange
                        ParseJctTypeDataAreaChange(LocalJctObj, DataString, IPos, SepType, CommonJctDataOnly, .JctDataVersion, ErrFlag)
                    Case CJctCommon.JctTypeEnum.branch
                        ' Branch data is read only when the file's type was also a branch.
                        ' Otherwise the type-specific fields are not read.
                        If OrigJctType <> CJctCommon.JctTypeEnum.branch Then
                            'load of a branch if changing from a tee to branch is not possible
                        Else
                            ParseJctTypeDataBranch(LocalJctObj, DataString, IPos, SepType, CommonJctDataOnly, .JctDataVersion, ErrFlag, 0)
                        End If

                    Case CJctCommon.JctTypeEnum.checkValve
                        ParseJctTypeDataCheckValve(LocalJctObj, DataString, IPos, SepType, CommonJctDataOnly, .JctDataVersion, ErrFlag)

                    Case CJctCommon.JctTypeEnum.ctrlValve
                        ParseJctTypeDataControlValve(LocalJctObj, DataString, IPos, SepType, CommonJctDataOnly, .JctDataVersion, ErrFlag)
                    Case CJctCommon.JctTypeEnum.Endcap 'do nothing, instanciation creates all pipe data
                    Case CJctCommon.JctTypeEnum.flowKnown
                        ParseJctTypeDataFlowKnown(LocalJctObj, DataString, IPos, SepType, CommonJctDataOnly, .JctDataVersion, ErrFlag)
                    Case CJctCommon.JctTypeEnum.gasAccumulator

                    Case CJctCommon.JctTypeEnum.genComp
                        ParseJctTypeDataGenComp(LocalJctObj, DataString, IPos, SepType, CommonJctDataOnly, .JctDataVersion, OrigJctType, ErrFlag)
                    Case CJctCommon.JctTypeEnum.noJctType

                    Case CJctCommon.JctTypeEnum.pressureKnown
                        ParseJctTypeDataPressureKnown(LocalJctObj, DataString, IPos, SepType, CommonJctDataOnly, .JctDataVersion, ErrFlag)
                    Case CJctCommon.JctTypeEnum.pump
                        ParseJctTypeDataPump(LocalJctObj, DataString, IPos, SepType, CommonJctDataOnly, .JctDataVersion, ErrFlag)
                    Case CJctCommon.JctTypeEnum.reliefValve
                        ParseJctTypeDataReliefValve(LocalJctObj, DataString, IPos, SepType, CommonJctDataOnly, .JctDataVersion, ErrFlag)
                    Case CJctCommon.JctTypeEnum.Reservoir
                        ParseJctTypeDataReservoir(LocalJctObj, DataString, IPos, SepType, CommonJctDataOnly, .JctDataVersion, ErrFlag)
                    Case CJctCommon.JctTypeEnum.surgeTank

                    Case CJctCommon.JctTypeEnum.spray
                        ParseJctTypeDataSpray(LocalJctObj, DataString, IPos, SepType, CommonJctDataOnly, .JctDataVersion, ErrFlag)
                    Case CJctCommon.JctTypeEnum.teeWye
                        ParseJctTypeDataTeeWye(LocalJctObj, DataString, IPos, SepType, CommonJctDataOnly, .JctDataVersion, ErrFlag)
                    Case CJctCommon.JctTypeEnum.vacComp

                    Case CJctCommon.JctTypeEnum.valve
                        ParseJctTypeDataValve(LocalJctObj, DataString, IPos, SepType, CommonJctDataOnly, .JctDataVersion, ErrFlag)
                    Case CJctCommon.JctTypeEnum.wsLabel
                        'This is a workspace label and has no data within this structure
                End Select

                ' After the type-specific parse, the app number and version are replaced with the
                ' current ones. The file's version read earlier is used only by the parsers above.
                ' SpecificJunctionType must be set here.
                .JctDataAppNum = GetAppNumber("")

                .JctDataVersion = CInt(.SpecificJunctionType.JctTypeVerNum)

            End If

            ' LocationX and LocationY are twip coordinates of the icon's top-left corner. The
            ' center adds half the image size, so a 32-pixel-wide image adds 16. GoJunction and
            ' its image must exist by now.
            .CenterX = ConvertTwipsToPixelsX(LocationX) + LocalJctObj.GoJunction.Image.Image.Size.Width / 2 'set point
            .CenterY = ConvertTwipsToPixelsY(LocationY) + LocalJctObj.GoJunction.Image.Image.Size.Height / 2 'set point

            ' The stored VR label values are offsets from the junction's left and top. Keep this
            ' after the center assignments, which position the junction.
            If VRLabelX > -999999 Then .VRLabelX = LocalJctObj.GoJunction.Left + .VRLabelX 'set using virtual coordinates
            If VRLabelY > -999999 Then .VRLabelY = LocalJctObj.GoJunction.Top + .VRLabelY 'set using virtual coordinates

            .SetLoadFlagForObj(0)

        End With
    End Sub

    Private Sub ParseJctTypeDataVacuumValve(ByRef LocalJctObj As CJctCommon, ByRef DataString As String, _
                                      ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer)

    End Sub
    Private Sub ParseJctTypeDataSurgeTank(ByRef LocalJctObj As CJctCommon, ByRef DataString As String, _
                                         ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer)

    End Sub

    Private Sub ParseJctTypeDataGasAccumulator(ByRef LocalJctObj As CJctCommon, ByRef DataString As String, _
                                      ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer)

    End Sub

End Module
