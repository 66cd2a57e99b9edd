' Holds a pump's rated flow, pressure, speed and impeller data, plus how its four-quadrant data is
' transformed, all copied from a junction's pump by LoadInfoInto4QInfoObj. Defaults of -1 and
' "None" act as unset markers, and most fields are overwritten only when the source differs from
' the marker. Option Compare Text makes the "None" checks case-insensitive, so "none" also counts
' as unset.
Option Compare Text

Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.Tutorials
Imports System.Management
Imports Northwoods.Go
Imports Northwoods.Go.Draw
Imports C1.C1FlexGrid
Imports DevExpress.XtraCharts
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Commands

Friend Class FourQuadEntryInfo
    ''' <summary>
    ''' These rated-condition fields keep their defaults unless the loader finds a set value in the
    ''' pump.
    ''' </summary>
    Public ns_FlowType As FlowTypeEnum = FlowTypeEnum.TYPE_VOLFLOW
    Public ns_PressType As PressureTypeEnum = PressureTypeEnum.TYPE_HGL
    Public ns_isFlowPressCustom As Boolean = False
    Public ns_Flow As Single = -1
    Public ns_Pressure As Single = -1
    Public ns_FlowUnits As String = "None"
    Public ns_PressUnits As String = "None"
    Public ns_numStages As Integer = 1
    Public ns_PumpSpeed As Single = -1
    Public ns_ImpMax As Single = -1
    Public ns_ImpAct As Single = -1
    Public ns_impUnits As String = "None"
    ''' <summary>
    ''' What is the method that this pump's rated conditions will be transformed?  SSOP, BEP, or a custom OP
    ''' </summary>
    ''' <remarks></remarks>
    Public transMethod As FourQuadTransformationTypeEnum = FourQuadTransformationTypeEnum.fqtBEP

    Public trans_Flow As Single = -1
    Public trans_FlowType As FlowTypeEnum = FlowTypeEnum.TYPE_VOLFLOW
    Public trans_Pressure As Single = -1
    Public trans_PressType As PressureTypeEnum = PressureTypeEnum.TYPE_HGL
    ''' <summary>
    ''' Field initializers run in order, so this starts as -1 from trans_Flow. It does not follow
    ''' later changes to trans_Flow.
    ''' </summary>
    Public trans_Tested4QOPFlow As Single = trans_Flow
    Public FilteredCategories As List(Of FourQuadQualityCategory) = New List(Of FourQuadQualityCategory)   ' empty if user has not done the data quality review before

    Public FourQuadSSOPOnEntry As Boolean

    ''' <summary>
    ''' FormJctObjIn.JPump must not be Nothing, or the With block throws. A field is replaced only
    ''' when the pump value is set, so on a reused object an earlier value survives where the pump
    ''' holds the marker.
    ''' </summary>
    Public Sub LoadInfoInto4QInfoObj(FormJctObjIn As CJctCommon, ratedSpeedRPM As Single, FourQuadSSOPOnEntryIn As Boolean)
        FourQuadSSOPOnEntry = FourQuadSSOPOnEntryIn

        With FormJctObjIn.JPump
            ns_isFlowPressCustom = .InertiaEstimate_isCustom
            ns_FlowType = CType(.InertiaEstimate_FlowType, FlowTypeEnum)
            If .InertiaEstimate_RatedFlow <> -1 Then ns_Flow = .InertiaEstimate_RatedFlow
            If .InertiaEstimate_RatedFlowUnits <> "None" Then ns_FlowUnits = .InertiaEstimate_RatedFlowUnits
            ns_PressType = CType(.InertiaEstimate_PressType, PressureTypeEnum)
            If .InertiaEstimate_RatedHead <> -1 Then ns_Pressure = .InertiaEstimate_RatedHead
            If .InertiaEstimate_RatedHeadUnits <> "None" Then ns_PressUnits = .InertiaEstimate_RatedHeadUnits
            If .InertiaEstimate_NumStages <> -1 Then ns_numStages = .InertiaEstimate_NumStages
            ' Speed is always taken from the argument, even -1, with no marker check.
            ns_PumpSpeed = ratedSpeedRPM
            If .InertiaEstimate_ImpellerMax <> -1 Then ns_ImpMax = .InertiaEstimate_ImpellerMax
            If .InertiaEstimate_ImpellerActual <> -1 Then ns_ImpAct = .InertiaEstimate_ImpellerActual
            ' Unlike the other unit fields, this one is reset to "None" when the pump has no
            ' units.
            If .InertiaEstimate_ImpellerUnits <> "None" Then ns_impUnits = .InertiaEstimate_ImpellerUnits Else ns_impUnits = "None"

            ' Any other enum value leaves transMethod as it was, fqtBEP on a new object.
            Select Case FormJctObjIn.JPump.FourQuadRatedConditions
                Case JPump.FourQuadRatedConditionsEnum.Use_SSOP
                    transMethod = FourQuadTransformationTypeEnum.fqtSSOP
                Case JPump.FourQuadRatedConditionsEnum.Use_BEP_Transform
                    ' Flow type 0 chooses the BEP transform; any other value, for example 1,
                    ' chooses a custom operating point.
                    If .FourQuadEntry_TransformFlowType = 0 Then
                        transMethod = FourQuadTransformationTypeEnum.fqtBEP
                    Else
                        transMethod = FourQuadTransformationTypeEnum.fqtCustom
                    End If
            End Select

            ' Both types are copied whatever transMethod was chosen; only the numeric values below
            ' use the -1 check.
            trans_FlowType = CType(.FourQuadEntry_TransformFlowType, FlowTypeEnum)
            trans_PressType = CType(.FourQuadEntry_TransformPressureType, PressureTypeEnum)
            If .FourQuadEntry_TransformFlow <> -1 Then trans_Flow = .FourQuadEntry_TransformFlow
            If .FourQuadEntry_TransformPressure <> -1 Then trans_Pressure = .FourQuadEntry_TransformPressure
            If .FourQuadEntry_TransformTestedOP <> -1 Then trans_Tested4QOPFlow = .FourQuadEntry_TransformTestedOP
        End With
    End Sub

End Class
