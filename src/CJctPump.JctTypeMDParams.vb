' Builds the catalogue of MD parameter codes and their display names, and keeps a 1-based array of
' the codes currently selected. Which codes enter the catalogue depends on ComplexityLevel and
' several feature flags. MDParamIndex finds a code by linear search and returns 0 when the code is
' absent. The selection check, the list box sync and SetJctTypeMDParam all rely on that 0 to mean
' "not selected". The file also grows the pump configuration array and the three parallel seal
' drag arrays by one 1-based slot per call.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class CJctPump

    Friend Sub GetJctTypeMDParamDictionary(ByRef LocalDictionary As Generic.Dictionary(Of Integer, String))

        ' In EXE_Mode errors are skipped, so a duplicate key, which makes Dictionary.Add throw,
        ' drops that one entry and the remaining adds still run.
        If EXE_Mode Then On Error Resume Next

        With LocalDictionary
            .Add(101, "Special Condition")
            .Add(183, "Pump Category")
            .Add(102, "Comp./Fan Type")
            .Add(184, "Pump Interstage Bleed Links")
            .Add(105, "Flow Rate")
            ' Codes 103 and 114 are offered only below complexity 100; at exactly 100 both are
            ' left out.
            If ComplexityLevel < 100 Then
                .Add(103, "Current Configuration")
            End If
            .Add(118, "Curve Fit Parameters")
            .Add(119, "Comp./Fan Curve Constants")
            .Add(121, "Efficiency/Power Curve Constants")
            .Add(151, "Added Pressure Type")
            If ComplexityLevel < 100 Then
                .Add(114, "Reference Density")
            End If
            .Add(196, "Reference Inlet Conditions")
            .Add(123, "Runout Flow")
            .Add(106, "Speed")
            .Add(152, "Control Discharge")
            .Add(107, "Compressor/Fan Control Type")
            .Add(124, "Compression Process")
            .Add(128, "Nominal Efficiency")
            If SSLEnabled Then
                .Add(166, "User CH") '  user defined curve constant used with Self-Suction Lift parameter
                .Add(167, "User CQ") '  user defined curve constant used with Self-Suction Lift parameter
                .Add(168, "User CE") '  user defined curve constant used with Self-Suction Lift parameter
            End If
            If ShowTransientFeatures() Then
                .Add(142, "First Transient Data Exists")
                .Add(143, "Second Transient Data Exists")
                .Add(144, "Absolute Transient Data")
                .Add(145, "Transient Special Condition")
                .Add(146, "Repeat Transient")
                .Add(147, "Transient Start")
                .Add(148, "First Event")
                .Add(149, "Second Event")
            End If

            If IsAutomatedSizingUsedAny() Then
                .Add(115, "Sizing Level")
                .Add(117, "Design Requirement List")
            End If

            If EnableMisaVoFeatures Then
                .Add(181, "Minimim Speed")
                .Add(182, "Piping Group")
                .Add(172, "POR Settings")
                .Add(175, "AOR Settings")
            End If
        End With

    End Sub

    Friend Function JctTypeMDParamIsSelected(ByVal iMDParam As Integer) As Boolean
        Dim iIndex As Integer

        iIndex = MDParamIndex(iMDParam)
        ' Slots start at 1, so any positive index means the code is present.
        JctTypeMDParamIsSelected = (iIndex > 0)

    End Function

    Friend Sub SelectJctTypeMDParamsInListBox(ByVal LocalList As AFTCheckedListBox)
        Dim iIndex As Integer

        With LocalList
            For iIndex = 0 To .AFTList.Count - 1
                ' Each item's Value is used as a parameter code, so the check state mirrors the
                ' selection array for every item in AFTList.
                .SetItemChecked(iIndex, JctTypeMDParamIsSelected(LocalList.AFTList(iIndex).Value))
            Next
        End With

    End Sub


    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        Dim lCounter As Integer

        If EXE_Mode Then On Error Resume Next

        MDParamIndex = 0

        ' Slot 0 is never used; valid entries sit at 1 through mvarNumMDParameters, and the first
        ' match wins.
        For lCounter = 1 To mvarNumMDParameters
            If mvarMDParameters(lCounter) = Param Then
                MDParamIndex = lCounter
                Exit Function
            End If
        Next lCounter

    End Function

    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        Dim iIndex As Integer
        Dim lCounter As Integer

        If EXE_Mode Then On Error Resume Next

        iIndex = MDParamIndex(Param)
        ' Selecting a code already present, or deselecting one that is absent, changes nothing, so
        ' the array never holds duplicates.
        If (Selected And iIndex = 0) Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf (Not Selected And iIndex > 0) Then
            ' Removal keeps the order. For example, with {101,105,106}, removing 105 (index 2)
            ' copies 106 into slot 2, the count drops to 2, and ReDim trims slot 3.
            For lCounter = iIndex + 1 To mvarNumMDParameters
                mvarMDParameters(lCounter - 1) = mvarMDParameters(lCounter)
            Next lCounter
            mvarNumMDParameters = mvarNumMDParameters - 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If

    End Sub
    Public Sub AddPumpConfig()

        If EXE_Mode Then On Error Resume Next

        ' add a new pump configuration to the collection of configurations
        mvarNumConfigs = mvarNumConfigs + 1
        ' Preserve keeps the earlier configurations. The new slot, whose index equals the new
        ' count, gets a fresh CPumpConfiguration.
        ReDim Preserve mvarPumpConfig(mvarNumConfigs)
        mvarPumpConfig(mvarNumConfigs) = New CPumpConfiguration()

    End Sub
    Public Sub AddSealDrag(ByRef DragName As String, ByRef DragValue As Single, ByRef DragUnits As String)

        If EXE_Mode Then On Error Resume Next

        ' add a new Seal Drag to the Seal Drag collection
        NumSealDrags = NumSealDrags + 1
        ' The first drag uses a plain ReDim, which discards any earlier contents. Later drags
        ' preserve them, keeping the name, value and units arrays aligned on NumSealDrags.
        If NumSealDrags = 1 Then
            ReDim mvarSealDragName(NumSealDrags), mvarSealDrag(NumSealDrags), mvarSealDragUnits(NumSealDrags)
        Else
            ReDim Preserve mvarSealDragName(NumSealDrags), mvarSealDrag(NumSealDrags), mvarSealDragUnits(NumSealDrags)
        End If
        mvarSealDragName(NumSealDrags) = DragName
        mvarSealDrag(NumSealDrags) = DragValue
        mvarSealDragUnits(NumSealDrags) = DragUnits

    End Sub

    Public Function GetCustomHeader() As String

        ' Returns a fixed section header; it never varies with the pump's state.
        GetCustomHeader = "[Compressor/Fan List]"

    End Function

End Class
