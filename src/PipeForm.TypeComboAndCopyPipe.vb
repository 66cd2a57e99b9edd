' Fills the pipe geometry fields from the catalog entry picked by the material, size and type
' lists, and copies another pipe's data into the form through a "same as" dialog. Both paths share
' FormPipeObj, the scratch slot PipeObj(0) and LoadFlag. When a type is chosen, the form's edits
' are first pushed into FormPipeObj, the geometry boxes are overwritten, and then friction and
' heat transfer data are reloaded from FormPipeObj. Copying runs this chain: form to FormPipeObj
' to PipeObj(0), through the dialog, back to FormPipeObj, then to the form. LoadFlag is held true
' while the controls are refilled.
#Const CHECK_IDL1 = 0
#Const CHECK_IDL2 = 0

Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports System.Math
Imports CodeBase.MathR

Imports C1.Win.C1FlexGrid.JD
Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices
Imports CodeBase.MathZedGraphic

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form

    '
    ' *** Note: The Pipe form only handles a single pipe
    ' ***       In transient, a pipe object with multiple sections
    ' ***       must be dealt with in the PipeSectionForm.
    ' *** A boundary is always treated as the finest interior node

    ' ** Note this will not work with element IDs
    '      because only a single pipe can be dealt with at a time

    ' *************************************************************
    ' *************************************************************
    ' *************************************************************
    '
    '                   Pipe.FRM
    '
    ' *************************************************************
    ' *************************************************************
    ' *************************************************************

    ' *****************************************************
    ' These Control Arrays have been separated into functions
    '    (to avoid late binding)

    ' *****************************************************
    '      Controls with event procedures
    ' *****************************************************

    '    CMB_Material
    '    CMB_Size
    '    CMB_Type
    '    CMB_SameAs
    '    CMB_InnerDiameterUnits
    '    CMB_NonCylinder1Units
    '    CMB_NonCylinder2Units
    '    LST_UserPipeList

    ' *****************************************************
    ' *****************************************************
    '               Local Declarations
    ' *****************************************************
    ' *****************************************************


    '
    ' ********************************************************************
    '              The Pipe Data Object and its Flags
    ' ********************************************************************
    '

    ' ********************************************************************
    ' ********************************************************************
    '               Standard Form Controsl
    ' ********************************************************************
    ' ********************************************************************

    '
    ' *******************************************************************
    '
    ' *******************************************************************
    '

    Private Sub CMB_Type_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Type.SelectedIndexChanged

        ' In EXE_Mode, run-time errors are skipped and the handler carries on with the next
        ' statement. Otherwise, errors propagate as usual.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim MaterialIndex As Integer
        Dim NewValue As Single
        Dim StatusFlag As Boolean
        Dim SizeIndex, TypeIndex As Integer

        ' While LoadFlag is set, the form is being filled from code, so control values are not
        ' pushed back into FormPipeObj. HeatXferAvailable of zero selects the insulation transfer
        ' instead of the full heat transfer one.
        If Not LoadFlag Then
            TransferMSTandFrictionData(FormPipeObj, False)
            If COMPDATA.SystemData.HeatXferAvailable = 0 Then
                TransferInsulationData(FormPipeObj)
            Else
                TransferHeatTransferData(FormPipeObj)
            End If
            ' Only heat transfer model values 2, 5, 6 and 7 have their grid thickness refreshed.
            If CMB_HeatTransferModel.AFTListSelectedValue() = 2 Or CMB_HeatTransferModel.AFTListSelectedValue() = 5 Or _
                CMB_HeatTransferModel.AFTListSelectedValue() = 6 Or CMB_HeatTransferModel.AFTListSelectedValue() = 7 Then
                UpdateHTGridThickness()
            End If
        End If

        MaterialIndex = CMB_Material.AFTListSelectedValue()

        ' An empty selection gives -1, which fails the positive-index test below, so the fields
        ' are left alone.
        If CMB_Size.SelectedItem Is Nothing Then
            SizeIndex = -1
        Else
            SizeIndex = CMB_Size.AFTListSelectedValue()
        End If

        If CMB_Type.SelectedItem Is Nothing Then
            TypeIndex = -1
        Else
            TypeIndex = CMB_Type.AFTListSelectedValue()
        End If

        ' All three indexes must be above zero. Index 0 or -1 in any list means no catalog entry
        ' is read and nothing on the form changes.
        If MaterialIndex > 0 And SizeIndex > 0 And TypeIndex > 0 Then

            ' The catalog is indexed material, then size, then type, matching the nesting of the
            ' three lists.
            Dim PipeTypeObj As CPipeType = COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)

            '
            ' *******************************************************
            ' Inner diameter
            ' *******************************************************
            '

            TXT_InnerDiameter.Text = ""
            ' The units list is reloaded and set to preferred unit slot 10 before converting, so
            ' the number written below matches the unit shown beside it.
            UNITS.Load_Diameter_Units(CMB_InnerDiameterUnits)
            StatusFlag = CommonControls.Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, COMPDATA.ParameterData.PreferredUnits(10), False, False, False)
            ' The stored value goes to feet and then to the preferred unit. For example, a stored
            ' 0.5 with a to-feet factor of 2 and a from-feet factor of 3 shows as 3.
            NewValue = PipeTypeObj.ID * UNITS.Convert_To_Feet(PipeTypeObj.IDUnits) * UNITS.Convert_From_Feet(COMPDATA.ParameterData.PreferredUnits(10))
            TXT_InnerDiameter.Text = ToSTR(NewValue)

            '
            ' *******************************************************
            ' Non-cylindrical geometry
            ' *******************************************************
            '

            Select Case getGeometryIndex()
                ' Geometry index 0 has no extra dimension fields to fill.
                Case 0

                ' Indexes 1 and 4 take two lengths, both converted like the inner diameter. The
                ' hydraulic diameter is then recomputed from the new values.
                Case 1, 4
                    TXT_NonCylinder1.Text = ""
                    UNITS.Load_Diameter_Units(CMB_NonCylinder1Units)
                    StatusFlag = CommonControls.Change_ComboBox_ListIndex(CMB_NonCylinder1Units, COMPDATA.ParameterData.PreferredUnits(10), False, False, False)
                    NewValue = PipeTypeObj.NonCylinder1 * UNITS.Convert_To_Feet(PipeTypeObj.NonCylinder1Units) * UNITS.Convert_From_Feet(COMPDATA.ParameterData.PreferredUnits(10))
                    TXT_NonCylinder1.Text = ToSTR(NewValue)

                    TXT_NonCylinder2.Text = ""
                    UNITS.Load_Diameter_Units(CMB_NonCylinder2Units)
                    StatusFlag = CommonControls.Change_ComboBox_ListIndex(CMB_NonCylinder2Units, COMPDATA.ParameterData.PreferredUnits(10), False, False, False)
                    NewValue = PipeTypeObj.NonCylinder2 * UNITS.Convert_To_Feet(PipeTypeObj.NonCylinder2Units) * UNITS.Convert_From_Feet(COMPDATA.ParameterData.PreferredUnits(10))
                    TXT_NonCylinder2.Text = ToSTR(NewValue)

                    UpdateHydraulicDiameter()

                ' For index 2, the first value is an area converted through square feet into
                ' preferred unit slot 1. The second value is a length, as in the other cases.
                Case 2
                    TXT_NonCylinder1.Text = ""
                    UNITS.Load_Area_Units(CMB_NonCylinder1Units)
                    StatusFlag = CommonControls.Change_ComboBox_ListIndex(CMB_NonCylinder1Units, COMPDATA.ParameterData.PreferredUnits(1), False, False, False)
                    NewValue = PipeTypeObj.NonCylinder1 * UNITS.Convert_To_Feet_Squared(PipeTypeObj.NonCylinder1Units) * UNITS.Convert_From_Feet_Squared(COMPDATA.ParameterData.PreferredUnits(1))
                    TXT_NonCylinder1.Text = ToSTR(NewValue)

                    TXT_NonCylinder2.Text = ""
                    UNITS.Load_Diameter_Units(CMB_NonCylinder2Units)
                    StatusFlag = CommonControls.Change_ComboBox_ListIndex(CMB_NonCylinder2Units, COMPDATA.ParameterData.PreferredUnits(10), False, False, False)
                    NewValue = PipeTypeObj.NonCylinder2 * UNITS.Convert_To_Feet(PipeTypeObj.NonCylinder2Units) * UNITS.Convert_From_Feet(COMPDATA.ParameterData.PreferredUnits(10))
                    TXT_NonCylinder2.Text = ToSTR(NewValue)

                    UpdateHydraulicDiameter()

                ' Index 3 fills only the first length and does not recompute the hydraulic
                ' diameter.
                Case 3
                    TXT_NonCylinder1.Text = ""
                    UNITS.Load_Diameter_Units(CMB_NonCylinder1Units)
                    StatusFlag = CommonControls.Change_ComboBox_ListIndex(CMB_NonCylinder1Units, COMPDATA.ParameterData.PreferredUnits(10), False, False, False)
                    NewValue = PipeTypeObj.NonCylinder1 * UNITS.Convert_To_Feet(PipeTypeObj.NonCylinder1Units) * UNITS.Convert_From_Feet(COMPDATA.ParameterData.PreferredUnits(10))
                    TXT_NonCylinder1.Text = ToSTR(NewValue)

            End Select

            ' FormPipeObj now reflects the earlier transfer, so friction data is reloaded into the
            ' controls. Heat transfer data is reloaded only when OUTPUT reports heat transfer as
            ' modeled.
            If Not LoadFlag Then
                LoadMSTandFrictionData(FormPipeObj, False, 2)
                If OUTPUT.IsHeatTransferModeled() Then
                    LoadHeatTransferData(FormPipeObj)
                    If CMB_HeatTransferModel.AFTListSelectedValue() = 2 Or CMB_HeatTransferModel.AFTListSelectedValue() = 5 Or _
                        CMB_HeatTransferModel.AFTListSelectedValue() = 6 Or CMB_HeatTransferModel.AFTListSelectedValue() = 7 Then
                        UpdateHTGridThickness()
                    End If
                End If
            End If

            ' Drops the local reference to the catalog entry.
            PipeTypeObj = Nothing

            ' Catalog values fill these boxes, so they are disabled. In transient water hammer
            ' analysis, wall thickness, elasticity modulus and Poisson ratio are locked as well.
            CommonControls.EnableTextBox(TXT_InnerDiameter, False, False, False)
            CommonControls.EnableTextBox(TXT_NonCylinder1, False, False, False)
            CommonControls.EnableTextBox(TXT_NonCylinder2, False, False, False)

            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                CommonControls.EnableTextBox(TXT_WallThickness, False, False, False)
                CommonControls.EnableTextBox(TXT_ModulusElasticity, False, False, False)
                CommonControls.EnableTextBox(TXT_PoissonRatio, False, False, False)
            End If

        End If

    End Sub

    '
    ' *******************************************************************
    '
    ' *******************************************************************
    '

    Private Sub CopyOtherPipe(ByRef OtherPipeIndex As Integer, ByRef OtherPipeTag As Integer)

        ' Same error policy as the type handler. In EXE_Mode, a failing step is skipped rather
        ' than ending the copy.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Other pipe index 0 means nothing was chosen. The routine returns before touching
        ' PipeObj(0) or the form.
        If OtherPipeIndex = 0 Then Exit Sub

        Dim PipeSameAsPipeSheet As PipeSameAsForm
        Dim DebugStr As String
        Dim DebugStr2 As String
        Dim StatusFlag As Integer

        ' Each debug line is written only when the general debug flag is set to the pipe "same as"
        ' value.
        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
            DebugStr = "Pipe Form: Entering CopyOtherPipe"
            WriteDebugLineToFile(DebugStr, 0, "", 1, 0, False)
        End If

        '
        ' *******************************************************
        ' *******************************************************
        ' Copy a pipe
        ' *******************************************************
        ' *******************************************************
        '

        ' *******************************************************
        ' First build a local pipe object
        ' and  copy to it
        ' *******************************************************
        '

        If CurrentPipeIndex > 0 Or PipeObj(0) Is Nothing Then
            ' A fresh PipeObj(0) is made when editing a real pipe, or when the slot is empty. With
            ' CurrentPipeIndex 0 and an existing slot, that object is reused and overwritten.
            PipeObj(0) = Nothing
            PipeObj(0) = New CPipe
        End If

        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
            DebugStr2 = "Pipe Form: Transfering data"
            WriteDebugLineToFile(DebugStr2, 0, "", 1, 0, False)
        End If

        ' Pushes the current control values into FormPipeObj, so unsaved edits are included.
        ' FormPipeObj is then copied into PipeObj(0) with copy mode 5.
        TransferPipeData(False)

        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
            DebugStr2 = "Pipe Form: Copying to object"
            WriteDebugLineToFile(DebugStr2, 0, "", 1, 0, False)
        End If

        '
        ' *******************************************************
        ' Copy from the form object to the global object
        ' *******************************************************
        '

        PipeObj(0).CopyMeFrom(FormPipeObj, 5)

        '
        ' *******************************************************
        ' *******************************************************
        ' Must first select the requested pipe ID
        ' *******************************************************
        ' *******************************************************
        '

        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
            DebugStr2 = "Pipe Form: Loading SameAsPipe form"
            WriteDebugLineToFile(DebugStr2, 0, "", 1, 0, False)
        End If

        ' The dialog receives the tag and index of the source pipe and is shown with this form as
        ' owner. Afterward, the result is read back from PipeObj(0), not from the dialog.
        PipeSameAsPipeSheet = New PipeSameAsForm
        With PipeSameAsPipeSheet
            .OtherObjTag = OtherPipeTag
            .OtherObjIndex = OtherPipeIndex
            If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
                DebugStr2 = "Pipe Form: Showing SameAsPipe form, tag = " & ToSTR(OtherPipeTag) & _
                    ", index = " & ToSTR(OtherPipeIndex)
                WriteDebugLineToFile(DebugStr2, 0, "", 1, 0, False)
            End If
            .ShowPipeSameAs(Me)
        End With

        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
            DebugStr2 = "Pipe Form: Back from SameAsPipe form"
            WriteDebugLineToFile(DebugStr2, 0, "", 1, 0, False)
        End If

        ' Clears the "same as" list whether or not the dialog was cancelled. Picking the same
        ' entry later then counts as a change again.
        CMB_SameAs.SelectedIndex = -1

        ' On cancel, the copy back is skipped, so FormPipeObj and the controls keep their
        ' pre-dialog values. The scratch slot is released only when a real pipe is being edited.
        If PipeSameAsPipeSheet.Cancelled Then
            If CurrentPipeIndex > 0 Then PipeObj(0) = Nothing
            PipeSameAsPipeSheet = Nothing
            Exit Sub
        End If

        PipeSameAsPipeSheet = Nothing

        '
        ' *******************************************************
        ' Copy to the form object
        ' *******************************************************
        '

        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
            DebugStr2 = "Pipe Form: Copying back to form object"
            WriteDebugLineToFile(DebugStr2, 0, "", 1, 0, False)
        End If

        ' Copy mode 5 is used in both directions, so the same set of data goes out to PipeObj(0)
        ' and comes back.
        FormPipeObj.CopyMeFrom(PipeObj(0), 5)

        ' Clears the size-range selection so it does not refer to the old pipe's data.
        LST_SizeRanges.SelectedIndex = -1

        ' *********************************************************
        ' *********************************************************
        ' Copy from the global object to the form
        ' *********************************************************
        ' *********************************************************
        '

        LoadFlag = True

        ' LoadFlag was set just above and stays true through both load calls. This keeps handlers
        ' such as the type combo handler from transferring half-loaded controls into FormPipeObj.
        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
            DebugStr2 = "Pipe Form: Loading new data"
            WriteDebugLineToFile(DebugStr2, 0, "", 1, 0, False)
        End If

        ' Rebuilds every pipe control from FormPipeObj, then reloads the local additional-loss
        ' data.
        LoadPipeData()

        LoadAddLossLocal()

        ' Clearing LoadFlag here turns normal transfer behaviour back on for later user edits.
        LoadFlag = False

        ' When a real pipe is being edited, the scratch slot is released. With CurrentPipeIndex 0,
        ' PipeObj(0) stays in place.
        If CurrentPipeIndex > 0 Then
            PipeObj(0) = Nothing
        End If

        ' Skipped when highlighting is off. Otherwise, the highlight routine runs after the
        ' reload, so it works on the new values.
        If HighlightOn Then
            ToggleHighlightTwice()
        End If

        ' Marks the normal end of the copy in the debug file. This line is not reached when the
        ' dialog was cancelled.
        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then
            DebugStr2 = "Pipe Form: Leaving CopyOtherPipe"
            WriteDebugLineToFile(DebugStr2, 0, "", 1, 0, False)
        End If

    End Sub

End Class
