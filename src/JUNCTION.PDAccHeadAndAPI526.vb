' Holds junction helpers that turn enum values into display text and coefficients, build junction
' icon keys, check interstage bleed pump pairs, and convert a junction's back or exit value into a
' pressure. The lookup functions are separate Select Case tables: an input not in a table falls
' through to the return type's default (0 or Nothing), and a UserDefined choice returns -1 as a
' marker. CheckInterstageBleedConfigurations walks the global JctPump, JctObj and PipeObj arrays
' and builds one message block for each faulty pump. GetJctBackOrExitPressure picks the pressure
' fields for each exit-capable junction type and passes them to ConvertExitValueToPressure, which
' uses the junction elevation, the first connected pipe's HToP and the ambient pressure. Option
' Compare Text makes string equality in this module case-insensitive, which shapes how
' GetPressureTypeFromText matches text.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports Northwoods.Go

Partial Module JUNCTION

#Region "Global Variable Declarations"
    ''' <summary>
    ''' Letter designations are numbered 0 to 13, and I, O and S are absent from the list. MaxValue
    ''' is an alias of T (13), so a loop from 0 to MaxValue covers each letter once. The numbers
    ''' reach Get_API526_EffOrfDiameter and Get_API526_DesignationText as plain Integers.
    ''' </summary>
    Enum api526DesignationEnum
        D = 0
        E = 1
        F = 2
        G = 3
        H = 4
        J = 5
        K = 6
        L = 7
        M = 8
        N = 9
        P = 10
        Q = 11
        R = 12
        T = 13
        MaxValue = 13
    End Enum

#End Region

#Region "Junction-Type-Dependent Variable Declarations"

    ''' <summary>
    ''' Max is an alias of UserSpecified (value 1), which gives an upper bound across both sources
    ''' for range checks or loops.
    ''' </summary>
    Enum effectiveorfareaSourceEnum
        API526 = 0
        UserSpecified
        Max = UserSpecified
    End Enum

#End Region

#Region "Types"
#End Region

#Region "Property Local Variable Declarations"

#End Region

#Region "Junction Methods/Functions"

#Region "Pressure Parameter Text Mapping Functions"

    '///////////////////////////////GET_PRESSURE_TYPE_FROM_TEXT///////////////////////////////
    ' Gets the pressure type from the pressures field text
    ' 070718_PressureTypeDescriptions (and elsewhere)
    '///////////////////////////////GET_PRESSURE_TYPE_FROM_TEXT///////////////////////////////
    Friend Function GetPressureTypeFromText(ByVal PressureTypeText As String) As Integer
        ' -1 is the result when no table entry matches. The loops try every combination of I
        ' (0-1), B (0-8) and A (0-2) with both settings of the last flag, so up to 108
        ' PressureParameterText calls happen before -1 comes back.
        GetPressureTypeFromText = -1
        For I = 0 To 1
            For B = 0 To 8
                For A = 0 To 2

                    ' Matching ignores case because of Option Compare Text, and Or evaluates both
                    ' calls every time. Only B is returned, so text found under any I, A or flag
                    ' gives the same pressure type. The first match in I-then-B order wins.
                    If PressureParameterText(B, A, I, False) = PressureTypeText Or PressureParameterText(B, A, I, True) = PressureTypeText Then
                        GetPressureTypeFromText = B
                        Exit Function
                    End If
                Next A
            Next B
        Next I
    End Function
#End Region


#Region "Junction Icon Lookup Functions for Tag No-based FlowTreeView"

    '070624_JunctionIconCollection
    '070627_JunctionIconCollection
    '080116_FlowTreeView
    '071001_JunctionIrregularities
    '080209_RemoveBadCodeFromJunctionAndPipe
    Friend Function GetJunctionIcon(ByVal JctType As JunctionTypeEnum, ByVal PipeAngles As SortedDictionary(Of Integer, Integer)) As Bitmap

    End Function
    '070624_JunctionIconCollection
    Friend Function GetJunctionIcon(ByVal JctType As JunctionTypeEnum, ByVal IconIdx As Integer, ByVal Rotation As RotateFlipType, ByVal fillcolor As Color, Optional ByVal GetRealImage As Boolean = False) As Bitmap
        ' A negative rotation is forced to RotateNoneFlipNone (0), so the key never carries a
        ' minus sign.
        If Rotation < 0 Then Rotation = RotateFlipType.RotateNoneFlipNone

        'RotateNoneFlipNone  'RotateNoneFlipX
        'RotateNoneFlipY   ' RotateNoneFlipXY

        Dim JunctionIconIndexCode As String
        ' The key joins the numeric values in order: junction type, icon index padded to two
        ' digits, then rotation. For type 3, index 5 and RotateNoneFlipNone the key is 3050. The
        ' padding keeps the index two characters wide for indexes 0 to 99.
        JunctionIconIndexCode = JctType & Format(IconIdx, "00") & Rotation
        ' The workspace icon style chooses between the two image sets. Both calls receive the same
        ' key, fill colour and GetRealImage flag.
        If WorkspacePref.JctIconStyle = JctIconStyleEnum.jcticonstyleTransparent Then
            Return WORKMOD.JunctionImages.GetImage(JunctionIconIndexCode, fillcolor, GetRealImage)
        Else
            Return WORKMOD.JunctionImages.GetOldImage(JunctionIconIndexCode, fillcolor, GetRealImage)
        End If
    End Function
#End Region

    ''' <summary>
    ''' Maps a check valve dynamic performance source to its label. With Dimensional set, the label
    ''' includes the nominal size (DN 100, 200 or 300); without it, only the type and its (B) or (T)
    ''' suffix appear. UserDefined can be framed by dashes, and any other value gives Unspecified.
    ''' The argument is ByRef but is only read.
    ''' </summary>
    Friend Function GetCheckValveDynamicPerformanceText(ByRef DynamicPerformaceType As checkvalvedynperfDataSource, Optional ByVal Dimensional As Boolean = True, Optional ByVal ShowUserDefinedDashes As Boolean = False) As String
        'Returns the appropriate dynamic performance text based on the associated indicator (enum value)
        If Dimensional Then
            Select Case DynamicPerformaceType
                Case checkvalvedynperfDataSource.BBall
                    Return "Ball DN 200 (B)"
                Case checkvalvedynperfDataSource.BDualDisc
                    Return "Dual Disc DN 200 (B)"
                Case checkvalvedynperfDataSource.BResilientHinge
                    Return "Resilient Hinge DN 200 (B)"
                Case checkvalvedynperfDataSource.BResilientHingeWithSpring
                    Return "Resilient Hinge With Spring DN 200 (B)"
                Case checkvalvedynperfDataSource.BSilent
                    Return "Silent DN 200 (B)"
                Case checkvalvedynperfDataSource.BSwing
                    Return "Swing DN 200 (B)"
                Case checkvalvedynperfDataSource.BTiltedDisc
                    Return "Tilted-Disc DN 200 (B)"
                Case checkvalvedynperfDataSource.TMovingBall
                    Return "Moving Ball DN 100 (T)"
                Case checkvalvedynperfDataSource.TNozzleStrong
                    Return "Nozzle Strong DN 300 (T)"
                Case checkvalvedynperfDataSource.TNozzleWeak
                    Return "Nozzle Weak DN 300 (T)"
                Case checkvalvedynperfDataSource.TSplitDiscStrong
                    Return "Split-Disc Strong DN 200 (T)"
                Case checkvalvedynperfDataSource.TSplitDiscWeak
                    Return "Split-Disc Weak DN 200 (T)"
                Case checkvalvedynperfDataSource.TSwing
                    Return "Swing DN 100 (T)"
                Case checkvalvedynperfDataSource.UserDefined
                    If ShowUserDefinedDashes Then
                        Return "-- User Defined --"
                    Else
                        Return "User Defined"
                    End If
                Case Else
                    Return "Unspecified"
            End Select
        Else
            Select Case DynamicPerformaceType
                Case checkvalvedynperfDataSource.BBall
                    Return "Ball (B)"
                Case checkvalvedynperfDataSource.BDualDisc
                    Return "Dual Disc (B)"
                Case checkvalvedynperfDataSource.BResilientHinge
                    Return "Resilient Hinge (B)"
                Case checkvalvedynperfDataSource.BResilientHingeWithSpring
                    Return "Resilient Hinge With Spring (B)"
                Case checkvalvedynperfDataSource.BSilent
                    Return "Silent (B)"
                Case checkvalvedynperfDataSource.BSwing
                    Return "Swing (B)"
                Case checkvalvedynperfDataSource.BTiltedDisc
                    Return "Tilted-Disc (B)"
                Case checkvalvedynperfDataSource.TMovingBall
                    Return "Moving Ball (T)"
                Case checkvalvedynperfDataSource.TNozzleStrong
                    Return "Nozzle Strong (T)"
                Case checkvalvedynperfDataSource.TNozzleWeak
                    Return "Nozzle Weak (T)"
                Case checkvalvedynperfDataSource.TSplitDiscStrong
                    Return "Split-Disc Strong (T)"
                Case checkvalvedynperfDataSource.TSplitDiscWeak
                    Return "Split-Disc Weak (T)"
                Case checkvalvedynperfDataSource.TSwing
                    Return "Swing (T)"
                Case checkvalvedynperfDataSource.UserDefined
                    If ShowUserDefinedDashes Then
                        Return "-- User Defined --"
                    Else
                        Return "User Defined"
                    End If
                Case Else
                    Return "Unspecified"
            End Select
        End If

    End Function


    ''' <summary>
    ''' Debug routine. It asks for 30 bleed pump curve points from 0 to 2000 gal/min, with HGL in
    ''' feet, for junction tag 15. Each curve is written to the debug file under a heading, one X,Y
    ''' line per point. The indexing needs at least four lists: the first three with NumPoints
    ''' points each and the fourth with at least two.
    ''' </summary>
    Friend Sub TESTBLEEDPUMPCURVES()
        'TESTS THE BLEED PUMP LOGIC
        Dim A
        Dim PumpCurves As List(Of List(Of PointF)) = New List(Of List(Of PointF))
        Dim TppointF As PointF = New PointF
        Const SuctionTag As Integer = 15
        Const UserStartFlow As Single = 0
        Const UserEndFlow As Single = 2000
        Const NumPoints As Integer = 30
        Const FlowType As FlowTypeEnum = FlowTypeEnum.TYPE_VOLFLOW
        Const FlowUnits As String = "gal/min"
        Const PressureType As PressureTypeEnum = PressureTypeEnum.TYPE_HGL
        Const PressureHeadUnits As String = "feet"
        ' The constants go to ByRef parameters, so VB passes temporary copies and no change made
        ' by the callee is seen here.
        PumpCurves = GetBleedPumpCurves(SuctionTag, UserStartFlow, UserEndFlow, NumPoints, FlowType, FlowUnits, PressureType, PressureHeadUnits)
        'SUCTION CURVE
        WriteDebugLineToFile("SuctionCurveList", 0, "", 1, 0, False)
        For A = 0 To NumPoints - 1
            TppointF = PumpCurves(0)(A)
            WriteDebugLineToFile(TppointF.X & "," & TppointF.Y, 0, "", 1, 0, False)
        Next A
        'DISCHARGE CURVE
        WriteDebugLineToFile("DischargeCurveList", 0, "", 1, 0, False)
        For A = 0 To NumPoints - 1
            TppointF = PumpCurves(1)(A)
            WriteDebugLineToFile(TppointF.X & "," & TppointF.Y, 0, "", 1, 0, False)
        Next A
        'Effective CURVE
        WriteDebugLineToFile("EffectiveCurveList", 0, "", 1, 0, False)
        For A = 0 To NumPoints - 1
            TppointF = PumpCurves(2)(A)
            WriteDebugLineToFile(TppointF.X & "," & TppointF.Y, 0, "", 1, 0, False)
        Next A
        'OperatingPoints CURVE
        WriteDebugLineToFile("OperatingPointsList", 0, "", 1, 0, False)
        ' Only the first two points of the operating point list are written.
        For A = 0 To 1   'ONLY ADD THE OPERATION POINT ON THE DISCHARGE
            TppointF = PumpCurves(3)(A)
            WriteDebugLineToFile(TppointF.X & "," & TppointF.Y, 0, "", 1, 0, False)
        Next A
    End Sub

    '///////////////////////////////////  GET_BLEED_PUMP_CURVES  ///////////////////////////////////////
    'DOES THE HEAVY LIFTING FOR PLOTTING BLEED PUMP CURVES
    ' CREATED 061222_Interstage_Bleed
    ' UPDATED 100224_HGL_Calcs_For_Interstage_Bleed
    '///////////////////////////////////  GET_BLEED_PUMP_CURVES  ///////////////////////////////////////
    Friend Function GetBleedPumpCurves(ByRef SuctionTag As Integer, ByRef UserStartFlow As Single, ByRef UserEndFlow As Single,
                                       ByRef NumPoints As Integer, ByRef FlowType As FlowTypeEnum, ByRef FlowUnits As String,
                                       ByRef PressureType As PressureTypeEnum, ByRef PressureHeadUnits As String) As List(Of List(Of PointF))
        Dim PipeSVelocity As Single
        Dim PipeDVelocity As Single
        Dim PipeSHLOSS As Single
        Dim PipeDHLOSS As Single
    End Function

    '100204_CheckInterstageBleedConfiguration_NewPGE
    Friend Sub CheckInterstageBleedConfigurations(ByRef BleedError As Boolean, ByRef ErrorSTring As String)
        'CREATED 061216_Interstage_Bleed
        'UPDATED 061222_Interstage_Bleed
        'UPDATED 100126_Pump_Suction_Configuration_Problems
        'UPDATED 200114_Fix_J_Index_Setting_Issue  #426
        'Checks all the interstage bleed pump configurations and returns
        'whether there is an error and the error message.

        Dim PU As Integer                       'PUMP INDEX ITERATOR
        Dim DS_CBRANCH_JCT_INDEX As Integer     'INDEX OF THE BRANCH JCT FOR THE PUMP AT PUMP INDEX PU
        Dim BNDSPipeIndex As Integer            'LOCAL VERSION OF BLEED NO DISCHARGE V4.0
        Dim BleedPipeIndex As Integer           'LOCAL VERSION OF BLEED PIPE INDEX
        Dim DSBLEED_PIPE_INDEX As Integer       'CURRENT PIPE IN SEARCH FOR DOWNSTREAM BLEED PIPE FOR EACH PUMP
        ' Despite its name, this holds a junction index: the branch found downstream of the pump.
        ' It is used later to print that branch's number.
        Dim DSBranchPipeIndex As Integer        'INDEX OF THE BLEED BRANCH JUNCTION
        Dim DownstreamPumpIndex As Integer      'PIPE LEADING TO THE DOWNSTREAM PUMP
        ' Keeps the last offending inflow pipe found at the branch so its number can go into the
        ' message. It is read only when NoDSBleedPipe was set during the same pump's pass.
        Dim DSBLEEDPIPEINDEX As Integer         'PIPE THAT IS NOT AN OUTFLOW FROM THE BLEED BRANCH

        ' Both outputs are reset first, so nothing from an earlier call carries over. Messages are
        ' then appended with &=.
        BleedError = False                      'INITIALIZES THE BLEED ERROR STATUS TO FALSE
        ErrorSTring = ""                        'INITIALIZES THE ERROR STRING TO ""
        ' Pumps are numbered from 1. The flags below are declared with initialisers inside the
        ' loop, so they start False for each pump.
        For PU = 1 To NumberOfComponentTypes(JunctionTypeEnum.pump)
            Dim RelTag As Integer = JctPump(PU).Number
            ' RelJctTag is the tag of the partner pump and appears only in messages.
            ' DS_CBRANCH_JCT_INDEX holds the same junction as an index for the topology checks.
            Dim RelJctTag As Integer = JctPump(PU).JPump.DownstreamJctForTakeoffCalcs
            Dim NoDSPipe As Boolean = False             'INDICATES IF THERE IS NO DOWNSTREAM PIPE
            Dim NoBIJctTJ As Boolean = False            'INDICATES IF THERE IS NO BLEED BRANCH JUNCTION DOWNSTREAM OF J
            Dim TooManyPipes As Boolean = False         'INDICATES IF THERE ARE TOO MANY PIPES CONNECTED TO THE BLEED JCT
            Dim NoDSPump As Boolean = False             'INDICATES IF THERE IS A DOWNSTREAM PUMP
            Dim NoDSBleedPipe As Boolean = False        'INDICATES THERE IS NO DOWNSTREAM BLEED PIPE
            Dim NoSuctSpecified As Boolean = False      'INDICATES IF THE DOWNSTREAM PUMP'S SUCTION FLOW HASN'T BEEN SPECIFIED
            Dim HasConfigError As Boolean = False       'INDICATES IF THERE IS A PROBLEM WITH THE CONFIGURATION FOR ANY PUMP
            With JctPump(PU)
                DS_CBRANCH_JCT_INDEX = JctIndexFromTag(JctPump(PU).JPump.DownstreamJctForTakeoffCalcs)
                BNDSPipeIndex = .GetDownstreamPipeIndex             'GET LOCAL VERSION OF THE BLEED NO DISCHARGE V4.0PIPE INDEX
                ' Only interstage bleed pumps with no positive UpstreamJctForTakeoffCalcs are
                ' examined. Pumps of other categories add nothing to the result.
                If .JPump.PumpCategory = PumpCategoryEnum.interstagebleed And .JPump.UpstreamJctForTakeoffCalcs <= 0 Then
                    BleedPipeIndex = BNDSPipeIndex
                    ' An index of 0 or less means the pump has no downstream pipe. The branch
                    ' checks are then skipped, but the flow comparison further down still runs.
                    If BNDSPipeIndex <= 0 Then
                        'NO DOWNSTREAM PIPE
                        HasConfigError = True
                        NoDSPipe = True                'RETURN THE ERROR STATUS OBJECT FOR ONE DOWNSTREAM PIPE
                    Else
                        Dim CBJIndex As Integer = PipeObj(BNDSPipeIndex).DownstreamJctIndex 'DETERMINES BLEED JUNCTION INDEX
                        ' The pipe leaving the pump must end at a branch junction, or NoBIJctTJ is
                        ' set.
                        If JctObj(CBJIndex).JctType <> JunctionTypeEnum.branch Then
                            'NO DOWNSTREAM BRANCH
                            HasConfigError = True
                            NoBIJctTJ = True                'RETURN THE ERROR STATUS OBJECT FOR NO DOWNSTREAM BRANCH
                        Else
                            'THERE IS A DOWNSTREAM BRANCH
                            DSBranchPipeIndex = CBJIndex
                            ' A branch with more than three pipes is rejected before any pipe
                            ' search, so the searches below look at three pipes at most.
                            If JctObj(CBJIndex).NumberOfPipes > 3 Then
                                HasConfigError = True
                                TooManyPipes = True            'RETURN THE ERROR STATUS OBJECT FOR TOO MANY PIPES CONNECTED
                            Else
                                Dim DNPumpFound As Boolean = False
                                DownstreamPumpIndex = 0
                                ' Looks for the pipe that runs from the branch into the partner
                                ' pump's junction, and the first one found becomes
                                ' DownstreamPumpIndex. If none is found, DownstreamPumpIndex stays
                                ' 0 and NoDSPump is set.
                                For J = 1 To JctObj(CBJIndex).NumberOfPipes
                                    DSBLEED_PIPE_INDEX = JctObj(CBJIndex).PipeIndex(J)
                                    If PipeObj(DSBLEED_PIPE_INDEX).DownstreamJctIndex = DS_CBRANCH_JCT_INDEX Then
                                        'FOUND PUMP'S DS_CBRANCH_JCT_INDEX
                                        DNPumpFound = True
                                        DownstreamPumpIndex = DSBLEED_PIPE_INDEX
                                        Exit For
                                    End If
                                Next
                                If Not DNPumpFound Then
                                    HasConfigError = True
                                    NoDSPump = True
                                End If
                                For J = 1 To JctObj(CBJIndex).NumberOfPipes
                                    DSBLEED_PIPE_INDEX = JctObj(CBJIndex).PipeIndex(J)
                                    ' Any other pipe that flows into the branch, and whose
                                    ' upstream end is not the partner pump, is flagged, and the
                                    ' last one found is named in the message. Example: P1 runs
                                    ' from the pump into branch J3, P2 runs from J3 to the
                                    ' partner, and P3 is drawn from J9 into J3. P3 is flagged and
                                    ' NoDSBleedPipe is set.
                                    If DSBLEED_PIPE_INDEX <> BleedPipeIndex And DSBLEED_PIPE_INDEX <> DownstreamPumpIndex Then
                                        'MAKE SURE NOT TO COUNT UPSTREAM PIPE OR PUMP DISCHARGE PIPE
                                        If CBJIndex = PipeObj(DSBLEED_PIPE_INDEX).DownstreamJctIndex And PipeObj(DSBLEED_PIPE_INDEX).UpstreamJctIndex <> JctIndexFromTag(JctPump(PU).JPump.DownstreamJctForTakeoffCalcs) Then
                                            DSBLEEDPIPEINDEX = DSBLEED_PIPE_INDEX
                                            HasConfigError = True
                                            NoDSBleedPipe = True
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    End If
                    ' Runs for every pump that passed the category test, whatever the topology
                    ' checks found. A discharge or suction pump whose DesignFlowHead is below the
                    ' partner junction's DesignFlowHead sets NoSuctSpecified; equal values pass.
                    If (.JPump.PumpType = PumpTypeEnum.discharge Or .JPump.PumpType = PumpTypeEnum.suction) AndAlso .JPump.DesignFlowHead < JctObj(JctIndexFromTag(JctPump(PU).JPump.DownstreamJctForTakeoffCalcs)).JPump.DesignFlowHead Then
                        HasConfigError = True
                        NoSuctSpecified = True
                    End If
                End If
            End With
            ' BleedError only moves from False to True, so a single faulty pump makes the whole
            ' result an error.
            If HasConfigError Then BleedError = True
            ' Each faulty pump adds a block that starts with a blank line and a J<pump>/J<partner>
            ' header, followed by one dash line per flag in a fixed order. Example: pump tag 5
            ' with partner tag 7 and no downstream pipe adds the J5/J7 header and the line "- J5
            ' has no downstream pipe."
            If HasConfigError Then
                'CONFIGURATION ERROR FOR Jx PUMP AND JY PUMP
                'CREATED 061222_Interstage_Bleed
                ErrorSTring &= vbCrLf & vbCrLf & "J" & RelTag & "/J" & RelJctTag & " pump with interstage bleed has configuration issues:"
                If NoDSPipe Then
                    ErrorSTring &= vbCrLf & "- J" & RelTag & " has no downstream pipe."
                End If
                If NoBIJctTJ Then
                    ErrorSTring &= vbCrLf & "- There must be a branch junction downstream of Pump J" & RelTag & " (suction)."
                End If
                If TooManyPipes Then
                    ErrorSTring &= vbCrLf & "- The branch junction must be connected to no more than 3 pipes."
                End If
                If NoDSPump Then
                    ErrorSTring &= vbCrLf & "- Pump J" & RelJctTag & " (discharge) is not connected downstream of Pump J" & RelTag & " (suction) correctly."
                End If
                If NoSuctSpecified Then
                    ErrorSTring &= vbCrLf & "- Suction flow for Pump J" & RelTag & " must be greater than the discharge flow for Pump J" & RelJctTag & "."
                End If
                If NoDSBleedPipe Then
                    ' DSBranchPipeIndex is used as a junction index here to print the branch's
                    ' number.
                    ErrorSTring &= vbCrLf & "- Bleed flow pipe P" & PipeObj(DSBLEEDPIPEINDEX).Number & " must be an outflow from branch J" & JctObj(DSBranchPipeIndex).Number & "."
                End If
            End If
        Next
        ' The help hint is appended once, after all pumps, and only when at least one error was
        ' found.
        If BleedError Then ErrorSTring &= vbCrLf & vbCrLf & "Please see the Help file for assistance with interstage bleed pump configurations."
    End Sub

    ''' <summary>
    ''' Looks up the C constant for the pump type. UserDefined returns -1 as a marker that the user
    ''' supplies the value, and a type outside the table returns 0, the Single default.
    ''' </summary>
    Friend Function GetPDAccHead_CValue(ByRef PumpType As pdpumpAccHeadPumpType) As Single
        Dim ReturnValue As Single

        Select Case PumpType
            Case pdpumpAccHeadPumpType.UserDefined
                ReturnValue = -1
            Case pdpumpAccHeadPumpType.Simplex_Single
                ReturnValue = 0.628
            Case pdpumpAccHeadPumpType.Simplex_Double
                ReturnValue = 0.2
            Case pdpumpAccHeadPumpType.Duplex_Single
                ReturnValue = 0.2
            Case pdpumpAccHeadPumpType.Duplex_Double
                ReturnValue = 0.115
            Case pdpumpAccHeadPumpType.Triplex
                ReturnValue = 0.066
            Case pdpumpAccHeadPumpType.Quintuplex
                ReturnValue = 0.04
            Case pdpumpAccHeadPumpType.Septuplex
                ReturnValue = 0.028
            Case pdpumpAccHeadPumpType.Nonuplex
                ReturnValue = 0.022
        End Select

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Follows the same pattern for the fluid K constant: 1.4 for hot water, 2.5 for hot oil, -1
    ''' for UserDefined and 0 for anything else.
    ''' </summary>
    Friend Function getPDAccHead_KValue(ByRef FluidType As pdpumpAccHeadFluidType) As Single
        Dim ReturnValue As Single

        Select Case FluidType
            Case pdpumpAccHeadFluidType.UserDefined
                ReturnValue = -1
            Case pdpumpAccHeadFluidType.HotWater
                ReturnValue = 1.4
            Case pdpumpAccHeadFluidType.HotOil
                ReturnValue = 2.5
        End Select

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Returns display text for each pump type; a value not in the table returns Nothing.
    ''' </summary>
    Friend Function Get_PDAccHead_C_Text(ByRef PumpType As pdpumpAccHeadPumpType) As String
        Dim ReturnValue As String
        Select Case PumpType
            Case pdpumpAccHeadPumpType.UserDefined
                ReturnValue = "User Specified"
            Case pdpumpAccHeadPumpType.Simplex_Single
                ReturnValue = "Simplex (Single-acting)"
            Case pdpumpAccHeadPumpType.Simplex_Double
                ReturnValue = "Simplex (Double-acting)"
            Case pdpumpAccHeadPumpType.Duplex_Single
                ReturnValue = "Duplex (Single-acting)"
            Case pdpumpAccHeadPumpType.Duplex_Double
                ReturnValue = "Duplex (Double-acting)"
            Case pdpumpAccHeadPumpType.Triplex
                ReturnValue = "Triplex"
            Case pdpumpAccHeadPumpType.Quintuplex
                ReturnValue = "Quintuplex"
            Case pdpumpAccHeadPumpType.Septuplex
                ReturnValue = "Septuplex"
            Case pdpumpAccHeadPumpType.Nonuplex
                ReturnValue = "Nonuplex"
        End Select
        Return ReturnValue
    End Function
    ''' <summary>
    ''' Holds the same table as GetPDAccHead_CValue, but the local is a String. Under Option Strict
    ''' Off, each number is turned into text and back into a Single on return. A type not in the
    ''' table leaves the String as Nothing, which converts to 0.
    ''' </summary>
    Friend Function Get_PDAccHead_C_Value(ByRef PumpType As pdpumpAccHeadPumpType) As Single
        'ADDED 200807_Allow_Duplex_Double_PD_Pump_Acc_Head
        Dim ReturnValue As String
        Select Case PumpType
            Case pdpumpAccHeadPumpType.UserDefined
                ReturnValue = -1
            Case pdpumpAccHeadPumpType.Simplex_Single
                ReturnValue = 0.628
            Case pdpumpAccHeadPumpType.Simplex_Double
                ReturnValue = 0.2
            Case pdpumpAccHeadPumpType.Duplex_Single
                ReturnValue = 0.2
            Case pdpumpAccHeadPumpType.Duplex_Double
                ReturnValue = 0.115
            Case pdpumpAccHeadPumpType.Triplex
                ReturnValue = 0.066
            Case pdpumpAccHeadPumpType.Quintuplex
                ReturnValue = 0.04
            Case pdpumpAccHeadPumpType.Septuplex
                ReturnValue = 0.028
            Case pdpumpAccHeadPumpType.Nonuplex
                ReturnValue = 0.022
        End Select
        Return ReturnValue
    End Function
    ''' <summary>
    ''' Returns fluid labels. UserDefined reads "User defined" here, while the pump-type text says
    ''' "User Specified". A value not in the table returns Nothing.
    ''' </summary>
    Friend Function Get_PDAccHead_K_Text(ByRef FluidType As pdpumpAccHeadFluidType) As String
        Dim ReturnValue As String
        Select Case FluidType
            Case pdpumpAccHeadFluidType.UserDefined
                ReturnValue = "User defined"
            Case pdpumpAccHeadFluidType.HotWater
                ReturnValue = "Hot Water"
            Case pdpumpAccHeadFluidType.HotOil
                ReturnValue = "Hot Oil"
        End Select
        Return ReturnValue
    End Function
    ''' <summary>
    ''' Repeats the K table through a String local that is converted back to Single on return,
    ''' giving the same numbers as getPDAccHead_KValue.
    ''' </summary>
    Friend Function Get_PDAccHead_K_Value(ByRef FluidType As pdpumpAccHeadFluidType) As Single
        Dim ReturnValue As String
        Select Case FluidType
            Case pdpumpAccHeadFluidType.UserDefined
                ReturnValue = -1
            Case pdpumpAccHeadFluidType.HotWater
                ReturnValue = 1.4
            Case pdpumpAccHeadFluidType.HotOil
                ReturnValue = 2.5
        End Select
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Takes the designation as an Integer and compares it with the api526DesignationEnum values.
    ''' So 0 gives the D entry, 0.11, and 13 gives the T entry, 26. Anything outside 0 to 13 returns
    ''' 0.
    ''' </summary>
    Friend Function Get_API526_EffOrfDiameter(ByRef APIDesignation As Integer) As Single
        Dim ReturnValue As Single
        Select Case APIDesignation
            Case api526DesignationEnum.D
                ReturnValue = 0.11
            Case api526DesignationEnum.E
                ReturnValue = 0.196
            Case api526DesignationEnum.F
                ReturnValue = 0.307
            Case api526DesignationEnum.G
                ReturnValue = 0.503
            Case api526DesignationEnum.H
                ReturnValue = 0.785
            Case api526DesignationEnum.J
                ReturnValue = 1.287
            Case api526DesignationEnum.K
                ReturnValue = 1.838
            Case api526DesignationEnum.L
                ReturnValue = 2.853
            Case api526DesignationEnum.M
                ReturnValue = 3.6
            Case api526DesignationEnum.N
                ReturnValue = 4.34
            Case api526DesignationEnum.P
                ReturnValue = 6.38
            Case api526DesignationEnum.Q
                ReturnValue = 11.05
            Case api526DesignationEnum.R
                ReturnValue = 16
            Case api526DesignationEnum.T
                ReturnValue = 26
        End Select
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Returns the letter for a designation number; for example, 5 gives J. Values outside 0 to 13
    ''' return Nothing.
    ''' </summary>
    Friend Function Get_API526_DesignationText(ByRef APIDesignation As Integer) As String
        Dim ReturnValue As String
        Select Case APIDesignation
            Case api526DesignationEnum.D
                ReturnValue = "D"
            Case api526DesignationEnum.E
                ReturnValue = "E"
            Case api526DesignationEnum.F
                ReturnValue = "F"
            Case api526DesignationEnum.G
                ReturnValue = "G"
            Case api526DesignationEnum.H
                ReturnValue = "H"
            Case api526DesignationEnum.J
                ReturnValue = "J"
            Case api526DesignationEnum.K
                ReturnValue = "K"
            Case api526DesignationEnum.L
                ReturnValue = "L"
            Case api526DesignationEnum.M
                ReturnValue = "M"
            Case api526DesignationEnum.N
                ReturnValue = "N"
            Case api526DesignationEnum.P
                ReturnValue = "P"
            Case api526DesignationEnum.Q
                ReturnValue = "Q"
            Case api526DesignationEnum.R
                ReturnValue = "R"
            Case api526DesignationEnum.T
                ReturnValue = "T"
        End Select
        Return ReturnValue
    End Function
#End Region


    ''' <summary>
    ''' Converts a junction's exit or back value into a pressure, and units that UnitsExist does not
    ''' know give 0. An HGL value is first scaled to feet. Without variable gravity it becomes (HGL
    ''' minus junction elevation) times the first pipe's HToP, plus the ambient pressure at that
    ''' elevation. With variable gravity the value is returned in feet.
    ''' </summary>
    Friend Function ConvertExitValueToPressure(ByVal JctIndex As Integer, ByVal ExitValType As PressureTypeEnum, ByVal ExitValue As Single, ByVal ExitValUnits As String, ByVal JctElevLocationToUse As Integer) As Single
        If UnitsExist(ExitValUnits) Then
            If ExitValType = PressureTypeEnum.TYPE_HGL Then
                ' Reads PipeIndex(1), so the junction needs at least one connected pipe for the
                ' HGL path.
                Dim DS_PIPE_INDEX As Integer = JctObj(JctIndex).PipeIndex(1)
                ConvertExitValueToPressure = ExitValue * UNITS.Convert_To_Feet(ExitValUnits)
                If Not SystemData.VariableGExists Then
                    Dim PZ As Single = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(JctIndex).JctElevation(JctElevLocationToUse), 0)
                    ' Example: an HGL of 100 ft, elevation 20 ft, HToP 0.433 and ambient 14.696
                    ' give 80 × 0.433 + 14.696 = 49.336.
                    ConvertExitValueToPressure = (ConvertExitValueToPressure - JctObj(JctIndex).JctElevation(JctElevLocationToUse)) * PipeObj(DS_PIPE_INDEX).HToP + PZ
                End If
            Else
                ' Non-HGL values go through UNITS.ConvertPressure, which is given the ambient
                ' pressure at the chosen elevation so the conversion can take the local ambient
                ' into account.
                Dim PZ As Single = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(JctIndex).JctElevation(JctElevLocationToUse), 0)
                ConvertExitValueToPressure = UNITS.ConvertPressure(ExitValue, ExitValUnits, "", PZ)
            End If
        Else
            ConvertExitValueToPressure = 0.0#
        End If
    End Function
    ''' <summary>
    ''' Fills JctPressPSIA with the back or exit pressure of an exit-type junction. A non-exit
    ''' junction gets 14.696 and ErrValue 1. Every exit junction gets ErrValue 0, including types
    ''' not listed below, whose pressure is set to 0.
    ''' </summary>
    Friend Sub GetJctBackOrExitPressure(ByVal JctIndex As Integer, ByRef JctPressPSIA As Single, ByRef ErrValue As Integer)
        If Not Is_Exit_Type(JctIndex) Then
            JctPressPSIA = 14.696
            ErrValue = 1
            Exit Sub
        End If
        With JctObj(JctIndex)
            Select Case .JctType
                Case JunctionTypeEnum.orifice
                    With .JOrifice
                        ' Orifice, valve, relief valve and spray junctions use elevation location
                        ' 2; the submerged pump uses location 1.
                        JctPressPSIA = ConvertExitValueToPressure(JctIndex, .BackPressureType, .BackPressure, .BackPressureUnits, 2)
                    End With
                Case JunctionTypeEnum.pump
                    With .JPump
                        JctPressPSIA = ConvertExitValueToPressure(JctIndex, .SubmergedPumpPressureType, .SubmergedPumpPressure, .SubmergedPumpPressureUnits, 1)
                    End With
                Case JunctionTypeEnum.valve
                    With .JValve
                        JctPressPSIA = ConvertExitValueToPressure(JctIndex, .BackPressureType, .BackPressure, .BackPressureUnits, 2)
                    End With
                Case JunctionTypeEnum.reliefValve
                    With .JReliefValve
                        ' The relief valve passes its CrackPressureType, cast to PressureTypeEnum,
                        ' as the type for its BackPressure value.
                        JctPressPSIA = ConvertExitValueToPressure(JctIndex, CType(.CrackPressureType, PressureTypeEnum), .BackPressure, .BackPressureUnits, 2)
                    End With
                Case JunctionTypeEnum.ishower
                    With .JSpray
                        JctPressPSIA = ConvertExitValueToPressure(JctIndex, CType(.ExitPressureType, PressureTypeEnum), .ExitPressure, .ExitPressureUnits, 2)
                    End With
                Case Else
                    JctPressPSIA = 0
            End Select
            ErrValue = 0
        End With
    End Sub
End Module
