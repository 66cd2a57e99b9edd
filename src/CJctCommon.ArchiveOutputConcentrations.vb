Option Strict Off
Option Explicit On

Imports System
Imports EGIS.ShapeFileLib
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraBars
Imports System.Windows.Forms
Imports AFTSizingInterface
Imports DxBarModule
Imports Northwoods.Go
Imports DevExpress.XtraSpreadsheet.Commands

Partial Friend Class CJctCommon

#Region "  *** Local Variables *** "

    'Modify Transient Data
    'Composite Consraints
    'Track Output Values Independently (For Archive Purposes)

#End Region

    Public Function ArchiveOutput() As String
        If (EXE_Mode) Then On Error Resume Next

        Dim i, j As Integer
        Dim LocalOutput As String

        ' The field order is fixed, and the reader must consume it in the same order. Example:
        ' junction 5 with 2 concentrations, no automated sizing and type 4 gives
        ' "5,P,T,H,Rg,2,C1,C2,Status,4,Choked".
        LocalOutput = ToSTR(mvarNumber)
        LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(OutputPressureStag))
        LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(OutputTemperatureStag))
        LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(OutputEnthalpyStag))
        LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(OutputRg))
        LocalOutput = LocalOutput & "," & ToSTR(mvarNumConcentrations)
        ' Concentrations are 1-based, and index 0 is never written. The count is written first so
        ' the reader knows how many values follow.
        For i = 1 To mvarNumConcentrations
            LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(mvarOutputConc(i)))
        Next i
        LocalOutput = LocalOutput & "," & ToSTR(mvarModelStatus)

        'Modify Transient Data
        If IsAutomatedSizingUsedAny() Then
            LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(mvarNumCostTypeAmounts))
            For i = 1 To mvarNumCostTypeAmounts
                LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(mvarCostType(i)))
                LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(mvarCostTypeAmount(i)))
                LocalOutput = LocalOutput & "," & mvarCostTypeDBDesc(i).Trim.ToString
            Next i

            ' VB And evaluates both operands, so mvarInternalType is queried even when there are
            ' no constraint parameters.
            If mvarMaxNumConstParams > 0 And mvarInternalType.JctHasConstraints Then
                LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(mvarInternalType.NumConstraints))
                LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(mvarMaxNumConstParams))
                For i = 1 To mvarInternalType.NumConstraints
                    For j = 1 To mvarMaxNumConstParams
                        LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(mvarContinousConstraintStatus(i, j)))
                    Next j
                Next i
            Else
                ' Two zeros keep the constraint count and parameter count present, so the reader
                ' finds no matrix to read.
                LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(0))
                LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(0))
            End If
        End If

        ' Each tail starts with its type code, so the reader can tell which type-specific fields
        ' follow. Any other type writes only 0.
        Select Case JctType
            Case 9
                LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(9))
                LocalOutput = LocalOutput & "," & CBooleanWrite(ToSTR(mvarInternalType.ValveFailed))
                LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(mvarInternalType.ValveFailureTime))
            Case 17
                LocalOutput = LocalOutput & "," & CDecimalWrite(CStr(17))
                LocalOutput = LocalOutput & "," & CBooleanWrite(CStr(mvarInternalType.IsPumpControlling))
                LocalOutput = LocalOutput & "," & CBooleanWrite(CStr(mvarInternalType.FourQuadOutsideRangeFlag))
                LocalOutput = LocalOutput & "," & CDecimalWrite(CStr(mvarInternalType.FourQuadOutsideRangeTime))
                LocalOutput = LocalOutput & "," & CBooleanWrite(CStr(mvarInternalType.TransWarnFlag_StandPumpCurveReverseFlow))
                LocalOutput = LocalOutput & "," & CBoolean(CStr(mvarInternalType.TransWarnFlag_PDPumpAddedNegativeDP))
                LocalOutput = LocalOutput & "," & CBoolean(CStr(mvarInternalType.TransWarnFlag_EffOver100Percent))
                LocalOutput = LocalOutput & "," & CBoolean(CStr(mvarInternalType.TransWarnFlag_FourQuadForcedToBEP))
                LocalOutput = LocalOutput & "," & CBoolean(CStr(mvarInternalType.TransWarnFlag_NegativePower))
                LocalOutput = LocalOutput & "," & CBoolean(CStr(mvarInternalType.TransWarnFlag_SPCEndOfCurveExceeded))
                LocalOutput = LocalOutput & "," & CBoolean(CStr(mvarInternalType.TransWarnFlag_SPCNegativeHeadRegion))
                LocalOutput = LocalOutput & "," & CDecimalWrite(CStr(mvarInternalType.TransWarnFlag_SPCEndOfCurveExceededValue))
                LocalOutput = LocalOutput & "," & CDecimalWrite(CStr(mvarInternalType.TransWarnFlag_SPCEndOfCurveExceededTime))
                LocalOutput = LocalOutput & "," & CDecimalWrite(CStr(mvarInternalType.TransWarnFlag_SPCEndofCurveExceededSpeed))
            Case 24
                LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(24))
                LocalOutput = LocalOutput & "," & CBooleanWrite(ToSTR(mvarInternalType.SurgeTankDrainedFlag))
                LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(mvarInternalType.SurgeTankDrainedTime))
            Case 4
                LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(4))
                LocalOutput = LocalOutput & "," & CBooleanWrite(ToSTR(mvarInternalType.StaticKChoked))
            Case Else
                LocalOutput = LocalOutput & "," & CDecimalWrite(ToSTR(0))
        End Select

        ArchiveOutput = LocalOutput

    End Function

    Public Sub ResetJctTypePipeValues(ByRef OldJctIndex As Integer, ByRef OldNumPipes As Integer, ByRef OldPipeNumber() As Integer)
        'OldPipeNumber() and OldNumPipes the old JctNumber array for this junction
        'OldJctIndex is the index of the old junction which this one was connected to
        Dim i, j, k As Integer
        ' Both arrays are sized by mvarMaxNumPipes, so a junction with more pipes than that
        ' overruns them.
        Dim OldPipeIndex(mvarMaxNumPipes) As Integer
        Dim NewPipeNumber(mvarMaxNumPipes) As Integer
        Dim NewJctIndex, LocalPipeIndex, PipeTagVal, JctTagVal As Integer

        If EXE_Mode Then On Error Resume Next 'BAD BAD BAD

        'If this variable is false Do Not Continue
        If Not mvarInternalType.JctHasPipeValues Then Exit Sub

        'First Get This New Pipe Number Array
        If OldJctIndex > 0 Then 'JctTag = 0 Means New Junction

            'Get Existing Pipe Numbers First *** AUTO SET THE CONNECTED PIPES VARIABLE AS A SIDE EFFECT
            k = SetConnectedPipes(True)

            'Look For Pipe From Old Junction To Fill in OldPipeIndex
            'First Get Old Junction Object *** NOTE NOTE NOTE ****
            With JctObj(OldJctIndex)

                For i = 1 To mvarNumberOfPipes

                    'Get The Old Pipe Index - We Want To See If It Was Connected Above
                    LocalPipeIndex = PipeIndexFromTag((mvarPipeNumber(i)))

                    'First Is It A New Pipe, If Not Then Process
                    If LocalPipeIndex > OldNumPipes Then

                        'Now Get Old Pipe Number Using Local Pipe Index
                        JctTagVal = OldPipeNumber(LocalPipeIndex)

                        'Now Get Index Of Old Junction Connected To This Junction
                        NewJctIndex = (.PipeConnectedAt(JctTagVal))

                        'Finally Move All The Pipes Over
                        If NewJctIndex > 0 Then
                            ' Values move only when the old junction has a connection at that tag.
                            mvarInternalType.ShiftPipeValues(NewJctIndex, i, OldJctIndex)
                        End If

                    End If 'LocalPipeIndex > OldNumPipes

                Next i

            End With

        Else
            'Now Get Old Jct Pipe Numbers And Get Same Array With New Pipe Index Numbers (In This Point Of View Of This Junction)
            For i = 1 To mvarNumberOfPipes
                'While In The Loop Get ANY Reversed Pipes
                JctTagVal = mvarPipeNumber(i)
                'Now Look For Old Pipe Tag It Is Not Listed In OldPipeNumber()
                For j = OldNumPipes + 1 To MaxPipeIndex
                    'If This Pipe Tag Is Listed JctTagVal Must Be Same Pipe Number - Just Reversed So Get New Pipe Index
                    If Math.Abs(JctTagVal) = Math.Abs(OldPipeNumber(j)) Then
                        'JctTagVal is Negative Then Make Pipe Numbers Negative - Screw Up Coming Upstream And Going Downstream
                        NewPipeNumber(i) = PipeObj(j).Number * Math.Sign(JctTagVal)
                        ' The first match wins. The GoTo only leaves the inner loop.
                        GoTo FoundPipeTag1
                    End If
                Next j
FoundPipeTag1:
            Next i

            'Get Existing Pipe Numbers First *** AUTO SET THE CONNECTED PIPES VARIABLE AS A SIDE EFFECT
            k = SetConnectedPipes(True)

            For i = 1 To mvarNumberOfPipes
                PipeTagVal = mvarPipeNumber(i)
                For j = 1 To mvarNumberOfPipes
                    'Make Sure Pipe Index Is In Local Pipe Index Array
                    If Math.Abs(PipeTagVal) = Math.Abs(NewPipeNumber(j)) Then
                        ' A pipe with no match keeps OldPipeIndex 0, and that 0 is passed on to
                        ' ShiftPipeValues.
                        OldPipeIndex(i) = j
                        GoTo FoundPipeTag2
                    End If
                Next j
FoundPipeTag2:
            Next i

            'Now NewPipeNumber is filled in ShiftPipeValues So Defaults For This Jct
            'Are Correct
            For i = 1 To mvarNumberOfPipes
                Call mvarInternalType.ShiftPipeValues(OldPipeIndex(i), i, 0)
            Next i

        End If

    End Sub

    ''' <summary>
    ''' Arrays must be sized by InitializeConcentrations first. Only indexes 1 to
    ''' mvarNumConcentrations are touched.
    ''' </summary>
    Public Sub SaveRestoreConcentrations(ByVal Action As saverestoreEnum)

        If (EXE_Mode) Then On Error Resume Next

        Dim i As Integer

        Select Case Action
            Case saverestoreEnum.dataSave
                For i = 1 To mvarNumConcentrations
                    mvarOutputConcSave(i) = mvarOutputConc(i)
                Next i
            Case saverestoreEnum.dataRestore
                For i = 1 To mvarNumConcentrations
                    mvarOutputConc(i) = mvarOutputConcSave(i)
                Next i
            Case saverestoreEnum.dataClear
                For i = 1 To mvarNumConcentrations
                    ' Clear zeros only the saved copy. The live concentrations are left unchanged.
                    mvarOutputConcSave(i) = 0.0
                Next i
        End Select

    End Sub

    Public Sub InitializeConcentrations(ByVal NumConcentrations As Integer)

        'Set Size Of Arrays
        ReDim mvarOutputConc(NumConcentrations)
        ReDim mvarOutputConcSave(NumConcentrations)
        mvarNumConcentrations = NumConcentrations

    End Sub

    Private Sub SetShowOnVRDefault()

        'Initially Show Everything
        Call PutBit(1, 4, ShowOnVR)

        ' Bit 4 is always set. Bit 5 is added only when ShowOnWorkspace is 5.
        If ShowOnWorkspace = 5 Then Call PutBit(1, 5, ShowOnVR)

        If ShowNameNum = 1 Then
            Call PutBit(1, 1, ShowOnVR)
        ElseIf ShowNameNum = 2 Then
            Call PutBit(1, 2, ShowOnVR)
        ElseIf ShowNameNum = 3 Then
            ' ShowNameNum 3 sets both bits 1 and 2, the union of the cases for 1 and 2. Other
            ' values add no bit.
            Call PutBit(1, 1, ShowOnVR)
            Call PutBit(1, 2, ShowOnVR)
        End If

    End Sub

    Public Sub ShowSpecWindowStatus(ByRef LocalListBox As AFTListBox)

        ' There is room for 100 undefined items after the headline in slot 0.
        Dim CurrentStatus(100) As String
        Dim i, NumConstraint, CounterIndex As Integer
        Dim ConstraintCaption As String

        If (EXE_Mode) Then On Error Resume Next 'BAD BAD BAD

        'Get Constraint List
        NumConstraint = IsJctDefined(False, True)

        'Get Current Spec List
        i = 0
        CounterIndex = 0

        Do
            ' The loop relies on this call changing i, starting from 0. A value of 0 or less ends
            ' the list.
            Call GetPropertyDefinedString(i, 0, True, ConstraintCaption)
            If i > 0 Then
                CounterIndex = CounterIndex + 1
                If ConstraintCaption Is Nothing Then
                    ' A missing caption becomes empty so that Trim below does not fail.
                    ConstraintCaption = ""
                End If
                CurrentStatus(CounterIndex) = ConstraintCaption
            End If
        Loop Until i <= 0

        If CounterIndex > 0 Then
            CurrentStatus(0) = "(Undefined Items)"
        Else
            CurrentStatus(0) = "All Items Defined"
        End If

        With LocalListBox
            .BindStart()
            ' The headline is added only when nothing is undefined. Otherwise only the numbered
            ' items are listed.
            If CounterIndex = 0 Then
                'Undefined Item Headline - Negative One Means Not List Box Handle
                Call .AFTListAdd("   " & CurrentStatus(0).Trim, -1)
            Else
                ' NumConstraint is reused as the counter, so the value from IsJctDefined is no
                ' longer needed here.
                For NumConstraint = 1 To CounterIndex
                    ' Example: item 3 with caption "Flow" is listed as " 3)   Flow".
                    Call .AFTListAdd(Format(NumConstraint, " #0") & ")   " & CurrentStatus(NumConstraint).Trim, -1)
                Next NumConstraint
            End If
            .BindEnd()
        End With


    End Sub

End Class
