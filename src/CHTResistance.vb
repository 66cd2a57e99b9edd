Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Each layer type has a fixed field layout in the comma-separated data, and BuildData, ParseData
''' and BuildConfigScenarioData must agree on it.
''' </summary>
Friend Class CHTResistance
    Friend ResistanceType As Integer
    Friend Applied As Integer
    Private mvarThickness As Single 'inside thickness
    Friend HTAreaRatio As Single
    Friend ConductivitySourceType As Integer
    Friend mvarConductivitySourceName As String
    Friend Conductivity As Single
    Friend ConvectionCoeff As Single
    Private mvarThicknessUnits As String
    Private mvarThicknessFeet As Single
    Friend InternalResistanceFlag As Integer 'if user gives the Actualdiameter, then we need to zero out the pipe thickness in some calcs (pipes with internalresistances, that is)

    Private mvarSolverThickness As Single 'inside thickness
    Private mvarSolverThicknessUnits As String
    Private mvarSolverThicknessFeet As Single
    Friend SolverConductivitySourceName As String

    Private mvarVersion As Integer

    Friend Function IsHTResistanceDefined(ByRef LocalHeatTransferModel As HT) As Boolean
        'Check to see whether data has been defined for the HTResistance
        '   27 Mar 02 - Began separating Temperature and HT calcs

        'Error handler
        If EXE_Mode Then On Error Resume Next

        If Not Applied Then
            IsHTResistanceDefined = True
            Exit Function
        End If

        ' The result starts as True and each failed check clears it. Types not listed, such as 0
        ' on a new object, pass.
        IsHTResistanceDefined = True
        Select Case ResistanceType
            Case 1
                'Check for rational data; otherwise force outside resistance to zero
                If HTAreaRatio <= 0! Then IsHTResistanceDefined = False
                ' A convection coefficient is required only when it is entered directly. For other
                ' source types it may be 0.
                If ConductivitySourceType = 0 And ConvectionCoeff <= 0! Then IsHTResistanceDefined = False
            Case 2, 3, 4, 5 'lining, insulation, coating, airgap location
                'Check for rational data; otherwise force location to 0 thickness
                If Thickness <= 0.0# Then IsHTResistanceDefined = False
                If HTAreaRatio <= 0! Then IsHTResistanceDefined = False
                If ConductivitySourceType = 0 Then
                    If Conductivity <= 0! Then IsHTResistanceDefined = False
                Else 'check database existence
                    ' Lining (type 2) skips the database check. Source type 2 looks up the name as
                    ' given, and source type 1 looks up the text in its final parentheses.
                    If Not InsulationDatabaseExists(ConductivitySourceName) _
                      And ResistanceType >= 3 And ConductivitySourceType = 2 Then
                        IsHTResistanceDefined = False
                    ElseIf ResistanceType >= 3 And ConductivitySourceType = 1 Then
                        Dim TempSourceName As String = CommonStrings.GetEndParentheticalString(ConductivitySourceName)
                        If Not InsulationDatabaseExists(TempSourceName) Then
                            IsHTResistanceDefined = False
                        End If
                    End If
                End If
            Case 6
                If HTAreaRatio <= 0! Then IsHTResistanceDefined = False
                ' A buried pipe's ground layer needs a conductivity. Otherwise it needs a
                ' convection coefficient only when the value is entered directly (source type 0).
                If LocalHeatTransferModel = HT.BuriedPipe Then 'hard ground resistance
                    If Conductivity <= 0# Then IsHTResistanceDefined = False
                Else
                    If ConductivitySourceType = 0 And ConvectionCoeff <= 0.0# Then IsHTResistanceDefined = False
                End If
        End Select

    End Function

    Friend Sub CopyMeFrom(ByRef OtherHTResistanceObj As CHTResistance)
        'For Cases ThisPassHTResistance and PassStoredHTResistance, to save duplicate memory
        If EXE_Mode Then On Error Resume Next
        ' The copy goes through BuildData and ParseData, so only serialized fields transfer.
        ' Thickness units, solver units and, for type 1, the conductivity source name keep the
        ' target's values.
        Dim OtherDataString As String = OtherHTResistanceObj.BuildData
        Dim IPos As Integer = 1
        ParseData(OtherDataString, IPos)
    End Sub

    Friend Function BuildConfigScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, ByRef OverallDataSource As datasourceEnum, ByRef ScenarioName As String, Optional ByRef OnlyExamineScenarioFlag As Integer = 0) As String
        'If OnlyExamineScenarioFlag = 1, generate string only from ScenarioString
        'Default return string is the proper complete string
        If EXE_Mode Then On Error Resume Next
        Dim DataString As String = ""
        Dim MinorDataType As datasourceEnum
        Dim MinorDataArrayType, ParentDataArrayType As Integer
        Dim ScenarioResistanceType, ParentResistanceType As Integer
        Dim NumDataPieces, ParentNumDataPieces, NumCommonDataPieces, ParentNumCommonDataPieces As Integer
        Dim CommonPos As Integer
        Dim DataPiece As String, ParentDataPiece As String
        Dim OrigDataOrigin As Integer
        Dim DataOrigin As datasourceEnum = datasourceEnum.datasourceParent

        If OnlyExamineScenarioFlag = 1 Then
            'copy the proper number of data pieces from the scenario string only

            Call GetStringData(ScenarioString, IPos, SepType, DataPiece, MinorDataArrayType, True)
            DataString = DataString & "," & DataPiece
            ScenarioResistanceType = CommonNumbers.CInteger(DataPiece, False)
            Call GetStringData(ScenarioString, IPos, SepType, DataPiece, MinorDataArrayType, True)
            DataString = DataString & "," & DataPiece
            NumDataPieces = CommonNumbers.CInteger(DataPiece, False)

            Select Case ScenarioResistanceType
                Case 1 'convection
                    NumCommonDataPieces = 6
                Case 2, 3, 4, 5 'lining, insulation, coating, airgap
                    NumCommonDataPieces = 7
                Case 6
                    Select Case NumDataPieces
                        Case 1
                            NumCommonDataPieces = 6
                        Case Else
                            NumCommonDataPieces = 8
                    End Select
            End Select
            ' Fields 1 and 2 are already copied, so the loop starts at 3. Each piece is prefixed
            ' with a comma, so the result starts with one.
            For CommonPos = 3 To NumCommonDataPieces
                Call GetStringData(ScenarioString, IPos, SepType, DataPiece$, MinorDataArrayType, True)
                DataString = DataString & "," & DataPiece
            Next CommonPos

            If ActionType = 4 Then 'get the original data origin
                Call PipeObj(0).SetDataOrigin(OrigDataOrigin, ScenarioName)
            End If
            DataOrigin = datasourceEnum.datasourceScenario
            OverallDataSource = datasourceEnum.datasourceScenario

            BuildConfigScenarioData = DataString

            Exit Function
        End If

        'get the resistance type from the scenario string
        Call GetStringData(ScenarioString, IPos, SepType, DataPiece, MinorDataArrayType, True)

        'Get the resistance type from the parent string
        Call GetStringData(ParentString, ParentPos, SepType, ParentDataPiece, ParentDataArrayType, True)

        Call CommonStrings.CompareDataString(ActionType, DataString, DataPiece, ParentDataPiece, MinorDataType, DataOrigin, MinorDataArrayType, ParentDataArrayType, 0)
        If MinorDataArrayType <> 0 Then 'take the resistance type from the parent
            ScenarioResistanceType = CommonNumbers.CInteger(ParentDataPiece, False)
        Else
            ScenarioResistanceType = CommonNumbers.CInteger(DataPiece, False)
        End If
        ParentResistanceType = CommonNumbers.CInteger(ParentDataPiece, False)

        'now get the real # of pieces in the scenario string
        Call GetStringData(ScenarioString, IPos, SepType, DataPiece, MinorDataArrayType, True)
        ' A missing second field is treated as 1, the shortest layout, so for type 6 a longer
        ' parent supplies the extra fields.
        If MinorDataArrayType <> 0 Then DataPiece = "1"
        Call GetStringData(ParentString, ParentPos, SepType, ParentDataPiece, ParentDataArrayType, True)

        NumDataPieces = Math.Abs(CommonNumbers.CInteger(DataPiece, False))
        ParentNumDataPieces = CommonNumbers.CInteger(ParentDataPiece, False)
        ' When the types match, the larger of the two values is written so that the merged string
        ' declares the layout of the fields that follow it.
        If ScenarioResistanceType = ParentResistanceType And ParentNumDataPieces > NumDataPieces Then
            DataString = DataString & "," & ParentDataPiece
        Else
            DataString = DataString & "," & DataPiece
        End If

        ' The second field is the version that BuildData writes, read here as NumDataPieces. A
        ' type 6 layer saved at version 1 has 6 fields, and one saved at version 2 or later has 8:
        ' the three header fields, then thickness, area ratio, convection, source type and
        ' conductivity. Type 1 has 3+3 = 6 fields and types 2 to 5 have 3+4 = 7. These counts must
        ' match ParseData and BuildData.
        Select Case ScenarioResistanceType
            Case 1 'convection
                NumCommonDataPieces = 6
            Case 2, 3, 4, 5 'lining, insulation, coating, airgap
                NumCommonDataPieces = 7
            Case 6
                Select Case NumDataPieces
                    Case 1
                        NumCommonDataPieces = 6
                    Case Else
                        NumCommonDataPieces = 8
                End Select
        End Select

        Select Case ParentResistanceType
            Case 1 'convection
                ParentNumCommonDataPieces = 6
            Case 2, 3, 4, 5 'lining, insulation, coating, airgap
                ParentNumCommonDataPieces = 7
            Case 6
                Select Case ParentNumDataPieces
                    Case 1
                        ParentNumCommonDataPieces = 6
                    Case Else
                        ParentNumCommonDataPieces = 8
                End Select
        End Select

        ' When the types differ or the scenario holds more fields, the scenario is copied whole.
        ' ParentPos is still moved past the parent's own field count so that the parent string
        ' stays aligned for whatever is read after this layer.
        If Not (ScenarioResistanceType = ParentResistanceType) Or NumDataPieces > ParentNumDataPieces Then
            'Take the scenario data fully and walk past the parent data.
            For CommonPos = 3 To NumCommonDataPieces
                Call GetStringData(ScenarioString, IPos, SepType, DataPiece$, MinorDataArrayType, True)
                DataString = DataString & "," & DataPiece
            Next CommonPos
            For CommonPos = 3 To ParentNumCommonDataPieces
                Call GetStringData(ParentString, ParentPos, SepType, ParentDataPiece, ParentDataArrayType, True)
            Next CommonPos
            If ActionType = 4 Then 'get the original data origin
                Call PipeObj(0).SetDataOrigin(OrigDataOrigin, ScenarioName)
            End If
            DataOrigin = datasourceEnum.datasourceScenario
        ElseIf ParentNumDataPieces > NumDataPieces Then
            For CommonPos = 3 To NumCommonDataPieces
                Call GetStringData(ScenarioString, IPos, SepType, DataPiece$, MinorDataArrayType, True)
                Call GetStringData(ParentString, ParentPos, SepType, ParentDataPiece, ParentDataArrayType, True)
                Call CommonStrings.CompareDataString(ActionType, DataString, DataPiece, ParentDataPiece, MinorDataType, DataOrigin, MinorDataArrayType, ParentDataArrayType, 0)
            Next CommonPos
            For CommonPos = NumCommonDataPieces + 1 To ParentNumCommonDataPieces
                'the remaining values come from the parent
                Call GetStringData(ParentString, ParentPos, SepType, ParentDataPiece, ParentDataArrayType, True)
                DataString = DataString & "," & ParentDataPiece
            Next CommonPos
        Else 'we need to walk up and get the values and add to the final data string
            For CommonPos = 3 To NumCommonDataPieces
                Call GetStringData(ScenarioString, IPos, SepType, DataPiece$, MinorDataArrayType, True)
                Call GetStringData(ParentString, ParentPos, SepType, ParentDataPiece, ParentDataArrayType, True)
                Call CommonStrings.CompareDataString(ActionType, DataString, DataPiece, ParentDataPiece, MinorDataType, DataOrigin, MinorDataArrayType, ParentDataArrayType, 0)
            Next CommonPos
        End If

        If DataOrigin = datasourceEnum.datasourceScenario Then OverallDataSource = datasourceEnum.datasourceScenario

        BuildConfigScenarioData = DataString

    End Function

    'UPGRADE_NOTE: Class_Initialize was upgraded to Class_Initialize_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Private Sub Class_Initialize_Renamed()
        'make sure that all data is initialized for HTResistance properly
        ResistanceType = 0
        Applied = 0
        Thickness = 0.0
        ' The default of 1 lets a new layer pass the area ratio checks.
        HTAreaRatio = 1.0#
        ConductivitySourceType = 0
        mvarConductivitySourceName = "None"
        SolverConductivitySourceName = "None"
        mvarThicknessUnits = "None"
        mvarSolverThicknessUnits = "None"
        Conductivity = 0!
        ConvectionCoeff = 0!
        InternalResistanceFlag = 0
        'this version to be stored when file is saved
        mvarVersion = 2
    End Sub

    Friend Sub New()
        Class_Initialize_Renamed()
    End Sub

    Friend Sub ParseData(ByRef DataString As String, ByRef IPos As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef OrigFileVer As Single = 0.0#)
        'OrigFileVer, OrigFileAppNum are file creation format and app for file-saved-projects; defaults to current
        'Be wary of loading data from version 7 files that exemplified Case 1 (input HT resistance instance) 
        '    and had a negative convection value.  That denotes grid 0-based with source being heat tracing pipe.
        '    Those data need to be ignored.  Other data are valid.
        Dim OrigTempBoolValue As Integer
        Dim THISHTAreaRatio, ThisThickness As Single
        Dim ThisConductivitySourceName As String
        Dim ThisResistanceType, ThisVersion, ThisConductivitySourceType As Integer
        Dim SepType As Integer = 0

        Call GetIntegerData(DataString, IPos, SepType, ThisResistanceType, OrigTempBoolValue)
        ResistanceType = ThisResistanceType

        'Get the actual HTResistance version number from the file
        Call GetIntegerData(DataString, IPos, SepType, ThisVersion, OrigTempBoolValue)

        'Apply flag for layers 27 Aug 03
        Call GetIntegerData(DataString, IPos, SepType, Applied, OrigTempBoolValue)

        ' ParseData reads no field count. It depends on ResistanceType and the version to know how
        ' many fields follow, so the order here must match BuildData exactly.
        Select Case ThisResistanceType
            Case 1
                Call GetSingleData(DataString, IPos, SepType, THISHTAreaRatio, OrigTempBoolValue)
                HTAreaRatio = THISHTAreaRatio
                Call GetIntegerData(DataString, IPos, SepType, ThisConductivitySourceType, OrigTempBoolValue)
                ConductivitySourceType = ThisConductivitySourceType
                Call GetSingleData(DataString, IPos, SepType, ConvectionCoeff, OrigTempBoolValue)
                ' Only the negative value is cleared. The source type and area ratio read above
                ' are kept.
                If ConvectionCoeff < 0! And ConductivitySourceType = 1 Then ConvectionCoeff = 0!
            Case 2, 3, 4, 5
                Call GetSingleData(DataString, IPos, SepType, ThisThickness, OrigTempBoolValue)
                Thickness = ThisThickness
                Call GetSingleData(DataString, IPos, SepType, THISHTAreaRatio, OrigTempBoolValue)
                HTAreaRatio = THISHTAreaRatio
                Call GetIntegerData(DataString, IPos, SepType, ThisConductivitySourceType, OrigTempBoolValue)
                ConductivitySourceType = ThisConductivitySourceType
                If ThisConductivitySourceType = 0 Then
                    Call GetSingleData(DataString, IPos, SepType, Conductivity, OrigTempBoolValue)
                    ConductivitySourceName = "None"
                Else
                    Call GetStringData(DataString, IPos, SepType, ThisConductivitySourceName, OrigTempBoolValue, True)
                    ConductivitySourceName = ThisConductivitySourceName
                    Conductivity = 0!
                End If
                ' Types 3 to 5 store a negative thickness to mean the user gave an actual
                ' diameter. The sign is removed here and InternalResistanceFlag is set to -1. A
                ' zero thickness can't carry a sign, so BuildData writes the
                ' GetSpecialOutputFlags(3, False) value instead, and it is read back as 0. Type 2
                ' never sets or clears the flag here.
                If ResistanceType > 2 Then
                    If Thickness < 0.0# Then 'ActualDiameter for Pipewall
                        InternalResistanceFlag = -1
                        If Thickness = GetSpecialOutputFlags(3, False) Then
                            Thickness = 0.0
                        Else
                            Thickness = -1.0# * Thickness
                        End If
                    Else 'user didn't choose ActualDiameter; don't set this internal data flag
                        InternalResistanceFlag = 0
                    End If
                End If
            Case 6
                Call GetSingleData(DataString, IPos, SepType, ThisThickness, OrigTempBoolValue)
                Thickness = ThisThickness
                Call GetSingleData(DataString, IPos, SepType, THISHTAreaRatio, OrigTempBoolValue)
                HTAreaRatio = THISHTAreaRatio
                Call GetSingleData(DataString, IPos, SepType, ConvectionCoeff, OrigTempBoolValue)
                'Version check
                If ThisVersion >= 2 Then
                    Call GetIntegerData(DataString, IPos, SepType, ThisConductivitySourceType, OrigTempBoolValue)
                    ConductivitySourceType = ThisConductivitySourceType
                    Call GetSingleData(DataString, IPos, SepType, Conductivity, OrigTempBoolValue)
                    ConductivitySourceName = "None"
                End If
        End Select

    End Sub

    Friend Function BuildData() As String
        'NOTE THAT THIS IS STORED SEPARATELY OR WITH PIPEINSULATION, NOT FROM THE PIPE SECTION
        'Return HTResistance data string for both RecordStream and Save as File formats
        Dim DataString As String

        'come up with the HTResistance Data string to save (nofriends)
        DataString = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ResistanceType))
        DataString = DataString & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(mvarVersion))

        'add one extra for apply flag
        DataString = DataString & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(Applied))

        Select Case ResistanceType
            Case 1
                'convection
                DataString = DataString & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(HTAreaRatio))
                DataString = DataString & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ConductivitySourceType))
                'Do not write out the HTResistance conductivitysourcename; always force to "none" on reload
                DataString = DataString & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ConvectionCoeff))
            Case 2, 3, 4, 5
                ' This must mirror the decoding in ParseData, because the flag survives a round
                ' trip only through the sign of the stored thickness.
                If InternalResistanceFlag = -1 Then
                    If Thickness = 0.0# Then
                        DataString = DataString & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(GetSpecialOutputFlags(3, False)))
                    Else
                        DataString = DataString & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(-1.0# * Thickness))
                    End If
                Else
                    DataString = DataString & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(Thickness))
                End If
                DataString = DataString & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(HTAreaRatio))
                DataString = DataString & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ConductivitySourceType))
                ' With source type 0 the conductivity is written and ParseData resets the name to
                ' "None". Otherwise the name is written and ParseData sets the conductivity to 0,
                ' so only one of the two survives a round trip.
                If ConductivitySourceType = 0 Then
                    DataString = DataString & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(Conductivity))
                    'Do not write out the HTResistance conductivitysourcename; always force to "none" on reload
                Else
                    DataString = DataString & "," & mvarConductivitySourceName.Trim
                End If
            Case 6
                DataString = DataString & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(Thickness))
                DataString = DataString & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(HTAreaRatio))
                DataString = DataString & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ConvectionCoeff))
                ' The initializer always sets mvarVersion to 2, so new data always carry the two
                ' extra type 6 fields.
                If mvarVersion >= 2 Then
                    DataString = DataString & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ConductivitySourceType))
                    DataString = DataString & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(Conductivity))
                    'Do not write out the HTResistance conductivitysourcename; always force to "none" on reload
                End If
        End Select

        BuildData = DataString

    End Function

    Friend Property Thickness() As Single
        Get
            Thickness = mvarThickness
        End Get
        Set(ByVal Value As Single)
            ' Setting the same value does nothing. The solver thickness always follows the input
            ' thickness. The feet values are recomputed only when the units are known; otherwise
            ' they keep their previous values.
            If Value <> mvarThickness Then
                mvarThickness = Value
                mvarSolverThickness = mvarThickness 'because if NO solvecalcs then you still NEED solversthickness!
                If CommonStrings.UnitsExist(mvarThicknessUnits) Then
                    mvarThicknessFeet = mvarThickness * Convert_To_Feet(mvarThicknessUnits)
                    mvarSolverThicknessFeet = mvarThicknessFeet 'ONLY USED BY HTCALC SO FAR (3 JAN 03)
                End If
            End If
        End Set
    End Property

    Friend Property ThicknessUnits() As String
        Get
            ThicknessUnits = mvarThicknessUnits
        End Get
        Set(ByVal Value As String)
            If Value <> mvarThicknessUnits Then
                mvarThicknessUnits = Value
                mvarSolverThicknessUnits = mvarThicknessUnits
                If CommonStrings.UnitsExist(mvarThicknessUnits) Then
                    mvarThicknessFeet = mvarThickness * Convert_To_Feet(mvarThicknessUnits)
                    mvarSolverThicknessFeet = mvarThicknessFeet
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any diaChangeType other than diaInput or diaSolver returns 0.
    ''' </summary>
    Default Friend ReadOnly Property ThicknessFeet(ByVal diaChangeType As diaChangeEnum) As Single
        Get
            If diaChangeType = diaChangeEnum.diaInput Then
                ThicknessFeet = mvarThicknessFeet
            ElseIf diaChangeType = diaChangeEnum.diaSolver Then
                ThicknessFeet = mvarSolverThicknessFeet
            End If
        End Get
    End Property

    'Several new synchronous variables for ht calcs
    Friend Property SolverThicknessUnits() As String
        Get
            SolverThicknessUnits = mvarSolverThicknessUnits
        End Get
        Set(ByVal Value As String)
            If Value <> mvarSolverThicknessUnits Then
                If CommonStrings.UnitsExist(mvarSolverThicknessUnits) Then
                    mvarSolverThicknessUnits = Value
                    mvarSolverThicknessFeet = mvarSolverThickness * Convert_To_Feet(mvarSolverThicknessUnits)
                End If
            End If
        End Set
    End Property

    Friend Property SolverThickness() As Single
        Get
            SolverThickness = mvarSolverThickness
        End Get
        Set(ByVal Value As Single)
            ' The value is ignored while the solver units don't exist. SolverThicknessUnits has
            ' the same guard, so solver units are normally set through ThicknessUnits.
            If Value <> mvarSolverThickness Then
                If CommonStrings.UnitsExist(mvarSolverThicknessUnits) Then
                    mvarSolverThickness = Value
                    mvarSolverThicknessFeet = mvarSolverThickness * Convert_To_Feet(mvarSolverThicknessUnits)
                End If
            End If
        End Set
    End Property
    Friend Property ConductivitySourceName() As String
        Get
            ConductivitySourceName = mvarConductivitySourceName
        End Get
        Set(ByVal Value As String)
            ' Keeps the solver name in step with the input name.
            mvarConductivitySourceName = Value
            SolverConductivitySourceName = mvarConductivitySourceName
        End Set
    End Property
End Class
