' Gathers junction helpers that run after a specification form closes, turn an icon size into an
' index number, choose the equation picture for a curve-fit form, and flag tabs that carry notes.
' DoFinalJctSpecXfer is the post-edit pass. It works on one entry of JctObj, updates model state,
' and refreshes labels, colours and the node data grid when the shared GraphicsChange flag is set,
' then refreshes object status. LoadEqnImage depends only on its curve type and parameter codes
' and changes only the PictureBox it is given. Option Compare Text makes string comparisons
' case-insensitive, so a RawDataFileName of "none" is treated the same as "None".
Option Compare Text

#Region "Imports"
Imports System.Math
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Wizard
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports FlexCel.Core
Imports FlexCel.XlsAdapter
Imports FlexCel.Pdf
Imports FlexCel.Render
Imports Northwoods.Go
Imports Arrow.DevClass
Imports Arrow.Utils
Imports EGIS.ShapeFileLib
Imports MatLib
#End Region

Partial Module JUNCTION
    '*****************************************************************************
#Region "Calculations"
    ''' <summary>
    ''' Runs the follow-up steps for one junction in a fixed order: change effects, raw-data
    ''' references, the model dependency test, then labels and the grid, then a status refresh. Any
    ''' runtime error jumps to ErrHandler, which only logs, so every step after the failing one is
    ''' skipped for that call.
    ''' </summary>
    Friend Sub DoFinalJctSpecXfer(ByRef JctIndex As Integer)
        'Called by:  multiple upon completion of any spec xfer event
        'This subroutine runs any time the user exits a specification input form
        On Error GoTo ErrHandler


        With JctObj(JctIndex)
            ' Virtual fixed-component junctions and open-channel junctions never reach
            ' JctChangeEffect, and neither do junctions whose ModelStatus is None; And here
            ' evaluates both sides, not short-circuit.
            If .SpecialCondition <> globalMod.speccond.special_FXDCMP_Virtual And .JctType <> jcttyp.OpenChannel Then
                If .ModelStatus <> modstat.None Then
                    JctChangeEffect(JctIndex, True)
                End If
            End If

            'Update raw data field which is the only time the raw data can be current
            If .RawDataFileName <> "None" And JctIndex <> 0 Then .UpdateRawDataRefs()

            'Test for equipment dependency
            Dim i As Integer = .IsJctDefined(False, True)
            ' IsJctDefined's result is held as an Integer, so a True result is -1. Not turns -1
            ' into 0 and 0 into -1, so ModelChangeEffect gets False for a defined junction and
            ' True for an undefined one.
            ModelChangeEffect(Not i, False, False)

            'Test for change of non-name related labeling (applies to ToolTips also)
            If GraphicsChange Then
                ' The junction's label data is rebuilt before UpdateObjectLabel is handed the
                ' GoJunction graphic, so the graphic is updated from the new label rather than the
                ' old one.
                .UpdateJctLabel(True)
                UpdateObjectLabel(.GoJunction)
                'Update the node/exit colors being displayed and data grid, but not Jct color yet (done at rewind)
                SetModelStatus(False, False, True)
                'Update data grid and replace graphic with updated record for node/exit coloring
                If (i And Not FORMMDI(eForms.frmNodeDataGrid)) Then
                    ' Reached only when i is -1 and the grid entry is False: Not False gives -1,
                    ' and -1 And -1 is nonzero. With i = 0 the test is 0 whatever the grid entry
                    ' holds. The entry is then set to AreAllObjDefined's result.
                    FORMMDI(eForms.frmNodeDataGrid) = AreAllObjDefined()
                End If
            End If

            ' Sits outside the GraphicsChange block, so status is refreshed after every transfer
            ' that gets this far without an error.
            RefreshObjectStatus()

        End With

        ' Keeps the normal path from falling through into ErrHandler and writing a log entry when
        ' nothing failed.
        Exit Sub

ErrHandler:
        ' Only logs; work done before the error stays in place and the sub returns to its caller.
        WriteLog()
    End Sub
    
    ''' <summary>
    ''' Converts an icon size percentage to an index: 150 gives 0, 200 gives 1, 100 gives 2, 75
    ''' gives 3, 50 gives 4, 25 gives 5. A size not listed, such as 120, leaves IconSizeIndex at its
    ''' Integer default of 0, the same result as 150.
    ''' </summary>
    Friend Function GetWSJctIconSizeIndex(ByRef JunctionIconSize As Integer) As Integer
        'Called by:  visible sub/function not called by anything
        'Get the icon size from selected icon size
        Dim IconSizeIndex As Integer

        Select Case JunctionIconSize
            Case 100
                IconSizeIndex = 2
            Case 75
                IconSizeIndex = 3
            Case 50
                IconSizeIndex = 4
            Case 25
                IconSizeIndex = 5
            Case 150
                IconSizeIndex = 0
            Case 200
                IconSizeIndex = 1
        End Select

        GetWSJctIconSizeIndex = IconSizeIndex

    End Function
#End Region
    '*****************************************************************************
#Region "Input-Output"
    ''' <summary>
    ''' Chooses the picture by curve type first, then by the independent and dependent parameter
    ''' codes. Any combination with no matching case leaves the previously shown image in place.
    ''' Some of those combinations call WriteLog, while the velocity, density, variable-K and fluid
    ''' branches without a Case Else change nothing and log nothing.
    ''' </summary>
    Friend Sub LoadEqnImage(ByRef IndParameter As Integer, ByRef DepParameter As Integer, ByRef curvetype As Object, ByRef CurveOrder As Integer, ByRef ResizeImage As Boolean, ByRef FormImageCtrl As PictureBox)
        'Called by:  frmCurveDataEntry.CurveFitType_SelectedIndexChanged, frmCurveDataEntry_Load
        'Load image depending on Indep parameter selected
        'This is for from2_1  & from 2_2 (MDI Children Forms)
        Err.Clear()
        ' Set on every call so that a box hidden by an earlier special-valve selection shows again
        ' when another curve type is picked.
        FormImageCtrl.Visible = True

        'Display picture depends on independent parameter selected
        Select Case curvetype

            Case globalMod.curvefittypeEnums.curvefittypeSpecialValve
                ' Special-valve curves have no equation picture, so the box is hidden and its
                ' Image is left as it was.
                FormImageCtrl.Visible = False

            Case globalMod.curvefittypeEnums.curvefittypeNPSHVarSpeed
                ' For variable-speed NPSH curves only DepParameter is read; IndParameter has no
                ' effect here.
                Select Case DepParameter
                    Case 0 'NPSHR
                        FormImageCtrl.Image = My.Resources.eqNPSHR_N
                    Case 1 'NPSPR
                        FormImageCtrl.Image = My.Resources.eqNPSPR_N
                    Case Else
                        WriteLog()
                End Select

            Case globalMod.curvefittypeEnums.curvefittypeVariableK
                'Display image depending on parameters
                Select Case IndParameter
                    Case 0
                        FormImageCtrl.Image = My.Resources.eqK_Q
                    Case 1
                        FormImageCtrl.Image = My.Resources.eqK_M
                    Case 2
                        FormImageCtrl.Image = My.Resources.eqK_V
                    Case 3
                        FormImageCtrl.Image = My.Resources.eqK_R
                End Select

            '----------------------------------------
            Case globalMod.curvefittypeEnums.curvefittypePolynomial
                ' Polynomial pictures are picked by the pair of codes. IndParameter selects flow,
                ' mass, velocity or density, and DepParameter selects the quantity. For example,
                ' Ind 1 with Dep 3 shows eqNPSP_M.
                Select Case IndParameter
                    Case 0 'flow
                        Select Case DepParameter
                            Case 0 'HEAD
                                FormImageCtrl.Image = My.Resources.eqDH_Q
                            Case 1 'DELTA PRESSURE
                                FormImageCtrl.Image = My.Resources.eqDP_Q
                            Case 2 'NPSHR
                                FormImageCtrl.Image = My.Resources.eqNPSH_Q
                            Case 3 'NPSPR
                                FormImageCtrl.Image = My.Resources.eqNPSP_Q
                            Case 4 'Efficiency
                                FormImageCtrl.Image = My.Resources.eqEFF_Q
                            Case 5 'Single phase required flow
                                ' Dependent codes 5 and 6 show the same picture. Code 7 has no
                                ' case, so it falls to Case Else and is logged like any other
                                ' unknown code.
                                FormImageCtrl.Image = My.Resources.eqQR_Q
                            Case 6 'Single phase required head
                                FormImageCtrl.Image = My.Resources.eqQR_Q
                            Case 8 'Pressure
                                FormImageCtrl.Image = My.Resources.eqPR_Q
                            Case Else
                                WriteLog()
                        End Select

                    Case 1 'MASS
                        Select Case DepParameter
                            Case 0 'HEAD
                                FormImageCtrl.Image = My.Resources.eqDH_M
                            Case 1 'DELTA PRESSURE
                                FormImageCtrl.Image = My.Resources.eqDP_M
                            Case 2 'NPSHR
                                FormImageCtrl.Image = My.Resources.eqNPSH_M
                            Case 3 'NPSPR
                                FormImageCtrl.Image = My.Resources.eqNPSP_M
                            Case 4 'Efficiency
                                FormImageCtrl.Image = My.Resources.eqEFF_M
                            Case 5 'Single phase required flow
                                FormImageCtrl.Image = My.Resources.eqQR_M
                            Case 6 'Single phase required head
                                FormImageCtrl.Image = My.Resources.eqQR_M
                            Case 8 'Pressure
                                FormImageCtrl.Image = My.Resources.eqPR_M
                            Case Else
                                WriteLog()
                        End Select

                    ' Velocity and density accept only dependent codes 0 and 1. They have no Case
                    ' Else, so other codes keep the old image and write no log.
                    Case 2 'velocity
                        Select Case DepParameter
                            Case 0
                                FormImageCtrl.Image = My.Resources.eqDH_V
                            Case 1
                                FormImageCtrl.Image = My.Resources.eqDP_V
                        End Select

                    Case 3 'Density
                        Select Case DepParameter
                            Case 0
                                FormImageCtrl.Image = My.Resources.eqDH_R
                            Case 1
                                FormImageCtrl.Image = My.Resources.eqDP_R
                        End Select

                End Select

            Case globalMod.curvefittypeEnums.curvefittypeXYInterpolation
                ' Dependent codes 4 and 5 are tested before the index-based table, so for XY
                ' interpolation they select the control-valve and Kv pictures. In those two
                ' branches, IndParameter 0 or 1 picks one of two images, and any other value is
                ' logged.
                If DepParameter = 4 Then 'Control Valves
                    Select Case IndParameter
                        Case 0
                            FormImageCtrl.Image = My.Resources.eqXY_CV_H
                        Case 1
                            FormImageCtrl.Image = My.Resources.eqXY_CV_P
                        Case Else
                            WriteLog()
                    End Select
                ElseIf DepParameter = 5 Then
                    Select Case IndParameter
                        Case 0
                            FormImageCtrl.Image = My.Resources.Eqn_Kv_f_dH
                        Case 1
                            FormImageCtrl.Image = My.Resources.Eqn_Kv_f_dP
                        Case Else
                            WriteLog()
                    End Select
                Else
                    ' The remaining dependent codes use the same flow, mass, velocity and density
                    ' layout as the polynomial case, with XY-specific images. Codes 5 and 6 reuse
                    ' the eqQR_Q and eqQR_M pictures shared with the polynomial table.
                    Select Case IndParameter
                        Case 0 'flow
                            Select Case DepParameter
                                Case 0 'HEAD
                                    FormImageCtrl.Image = My.Resources.eqXY_DH_Q
                                Case 1 'DELTA PRESSURE
                                    FormImageCtrl.Image = My.Resources.eqXY_DP_Q
                                Case 2 'NPSHR
                                    FormImageCtrl.Image = My.Resources.eqXY_NPSH_Q
                                Case 3 'NPSPR
                                    FormImageCtrl.Image = My.Resources.eqXY_NPSP_Q
                                Case 4 'Efficiency
                                    FormImageCtrl.Image = My.Resources.eqXY_EFF_Q
                                Case 5 'Single phase required flow
                                    FormImageCtrl.Image = My.Resources.eqQR_Q
                                Case 6 'Single phase required head
                                    FormImageCtrl.Image = My.Resources.eqQR_Q
                                Case 8 'Pressure
                                    FormImageCtrl.Image = My.Resources.eqXY_PR_Q
                                Case Else
                                    WriteLog()
                            End Select

                        Case 1 'MASS
                            Select Case DepParameter
                                Case 0 'HEAD
                                    FormImageCtrl.Image = My.Resources.eqXY_DH_M
                                Case 1 'DELTA PRESSURE
                                    FormImageCtrl.Image = My.Resources.eqXY_DP_M
                                Case 2 'NPSHR
                                    FormImageCtrl.Image = My.Resources.eqXY_NPSH_M
                                Case 3 'NPSPR
                                    FormImageCtrl.Image = My.Resources.eqXY_NPSP_M
                                Case 4 'Efficiency
                                    FormImageCtrl.Image = My.Resources.eqXY_EFF_M
                                Case 5 'Single phase required flow
                                    FormImageCtrl.Image = My.Resources.eqQR_M
                                Case 6 'Single phase required head
                                    FormImageCtrl.Image = My.Resources.eqQR_M
                                Case 8 'Pressure
                                    FormImageCtrl.Image = My.Resources.eqXY_PR_M
                                Case Else
                                    WriteLog()
                            End Select

                        Case 2 'velocity
                            Select Case DepParameter
                                Case 0
                                    FormImageCtrl.Image = My.Resources.eqXY_DH_V
                                Case 1
                                    FormImageCtrl.Image = My.Resources.eqXY_DP_V
                            End Select

                        Case 3 'Density
                            Select Case DepParameter
                                Case 0
                                    FormImageCtrl.Image = My.Resources.eqXY_DH_R
                                Case 1
                                    FormImageCtrl.Image = My.Resources.eqXY_DP_R
                            End Select

                    End Select
                End If

            '----------------------------------------
            Case globalMod.curvefittypeEnums.curvefittypePolynomialFluid
                ' Fluid-property polynomials use temperature (0), solids concentration (1) or
                ' diameter (2) as the independent code. Only temperature logs an unknown dependent
                ' code.
                Select Case IndParameter
                    Case 0 'temp
                        Select Case DepParameter
                            Case 0 'Density
                                FormImageCtrl.Image = My.Resources.eqRHO_T
                            Case 1 'Viscosity
                                FormImageCtrl.Image = My.Resources.eqMU_T
                            Case 2 'Specific Heat
                                FormImageCtrl.Image = My.Resources.eqCP_T
                            Case 3 'Thermal conductivity 
                                FormImageCtrl.Image = My.Resources.eqK_T
                            Case 4 'Vapor Pressure
                                FormImageCtrl.Image = My.Resources.eqPV_T
                            Case Else
                                WriteLog()
                        End Select
                    Case 1 'Solids Conc.
                        Select Case DepParameter
                            Case 0 'Density
                                FormImageCtrl.Image = My.Resources.eqRHO_S
                            Case 1 'Viscosity
                                FormImageCtrl.Image = My.Resources.eqMu_s
                        End Select
                    ' Diameter shows exactly the same density and viscosity pictures as solids
                    ' concentration.
                    Case 2 'Diameter
                        Select Case DepParameter
                            Case 0 'Density
                                FormImageCtrl.Image = My.Resources.eqRHO_S
                            Case 1 'Viscosity
                                FormImageCtrl.Image = My.Resources.eqMu_s
                        End Select

                End Select
        End Select

    End Sub
    
    ''' <summary>
    ''' Trims the tab caption, then sets its image by whether notes exist. Nothing or "" gives
    ''' ImageIndex -1, which clears it. Any other text, even spaces only, gives image 7.
    ''' </summary>
    Friend Sub CheckNotesOnTab(ByRef Tab1 As RENVEVIATabPage, ByRef NotesText As String)
        With Tab1
            .Text = Tab1.Text.Trim 'triming for using notes icon on table tabs
            If String.IsNullOrEmpty(NotesText) = False Then
                .ImageIndex = 7
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub
    
    Friend Function FontExists(ByRef LocalFontName As String) As Boolean
        'Called by: PositionObjectLabel, UpdateObjectLabel, SetObjectLabelFont

        'This function/suroutine used to check availability of custom font 
        Err.Clear()
        If Err.Number = 0 Then
            Return True
        Else
            Return False
        End If
        
    End Function
    
#End Region
End Module
