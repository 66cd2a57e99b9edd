Imports System.ComponentModel
Imports C1.Win.C1FlexGrid.Classic
Imports System.IO
Imports System.Management
Imports SysGlobal


Partial Friend Class SizingDesignRequirementsUC
    Inherits System.Windows.Forms.UserControl

    Private Enum sizegroupEnum
        sizegroupPipes = 0
        sizegroupBasis
        sizegroupNone
        sizegroupRegular
        sizegroupDependent
        sizegroupGroup
        sizegroupErr
    End Enum

    Private Enum constraintTypeEnum
        constraintPipes = 0
        constraintPumps
        constraintCVs
        constraintJcts
    End Enum

    Private Enum gridTypeEnum
        gridRequirements = 0
        gridApplication
    End Enum
    Private Enum grdDRColEnum
        grdDRColFixed = 0
        grdDRColName = 1
        grdDRColParameter = 2
        grdDRParamLocation = 3
        grdDRParamMaxMin = 4
        grdDRColValue = 5
        grdDRColValueUnits = 6
        ''' <summary>
        ''' The last column index is 6, so the grid needs 7 columns including the fixed column.
        ''' </summary>
        grdDRColMax = grdDRColValueUnits
    End Enum

    Private Enum ActionEnum
        ActionDelete = 1
        ActionRename
        ActionSave
        ActionSaveAll
        ActionLoad
    End Enum

    Private Enum ApplyGridParentRowTypeEnum
        ParentRowCSG = 0
        ParentRowDDC
    End Enum

    Private Enum optbuttonIconsEnum
        ''' <summary>
        ''' Starting at -1 gives the four parameter icons the values 0 to 3.
        ''' </summary>
        optbuttonNothing = -1
        optbuttonPipeParameters
        optbuttonPumpParameters
        optbuttonControlValveParameters
        optbuttonGeneralJctParameters
    End Enum

    Private CurrentDesignReqIndex As Integer = -1 'Species which row in Joint DR Grid is currently selected

    Private ConstraintFamilyNameList As New System.Collections.Generic.SortedList(Of String, String) 'Used to restore Family names that are truncated by changing family names
    Private pnlClickFlag As Boolean = False 'Used to control pnlClick actions so that Splitter events are ignored
    Private RightMouseClick As Boolean = False 'Used to track right mouse clicks
    Private NAConstant As String = "N/A"
    Private OptimizationButtonIcons As New ImageList 'A traditional imagelist class to store the custom icons for showing the various object that an Option affects. Locked, Unlocked, Modified, Active


#Region "Grid naviation and entering text"

    Private Sub GRD_DesignReqApplication_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_DesignReqApplication.MouseEnterCell

        DRA_MouseRow = e.Row
        DRA_MouseCol = e.Col
        Dim applyGridRow As Integer
        Dim reqGridRow As Integer
        Dim j As Integer

        'NOTE this DR application grid mouseentercell event handler is not called when the optimize tab is first switched to. 
        'see the grdRepaint function and Optimization.Activateoptimizepage( function for handling the initial repaint situation


        If ActiveDesignReqObjType = constraintTypeEnum.constraintPipes Then 'For sections and members, disable the tooltip if a single section or member is selected
            ' A RowData of -1 marks a header row, which never shows the disabled-item tooltip.
            If GRD_DesignReqApplication.RowData(DRA_MouseRow) = -1 Then 'check if the row is a header row
                TT_DisableInfo.Active = False
                Exit Sub
            ElseIf GRD_DesignReqApplication.Cols > 1 And DRA_MouseCol > 0 And DRA_MouseRow > 0 Then
                'There are different handling functions for the Checkstate property of the header check boxes. We need to find the type of the row first
                If GRD_DesignReqApplication.GetCellCheck(e.Row, 1) = C1.Win.C1FlexGrid.CheckEnum.None Then
                    TT_DisableInfo.Active = True
                Else
                    TT_DisableInfo.Active = False
                End If

            Else
                TT_DisableInfo.Active = False
            End If

        ElseIf ActiveDesignReqObjType = constraintTypeEnum.constraintJcts Then
            If GRD_DesignReqApplication.Cols > 1 Then
                ' For junctions RowData holds the JctObj index; rows below 1 are not junction
                ' rows.
                reqGridRow = CInt(GRD_DesignReqApplication.RowData(e.Row))
                If reqGridRow >= 1 And e.Col > 1 Then
                    ' Grid column e.Col maps to ConstraintSet(e.Col - 1), so column 2 is
                    ' constraint set 1. The tooltip shows when that constraint does not apply to
                    ' this junction type.
                    If Not (Optimization.JctConstraints.IsValidConstraint(JctObj(reqGridRow).JctType, Optimization.JctConstraints.ConstraintSet(e.Col - 1).ConstraintType(1))) Then
                        TT_DisableInfo.Active = True
                    Else
                        TT_DisableInfo.Active = False
                    End If
                Else
                    TT_DisableInfo.Active = False
                End If
            Else
                TT_DisableInfo.Active = False
            End If

        Else
            TT_DisableInfo.Active = False
        End If

        'get the gridbox value of the section
        If GRD_DesignReqApplication.Cell(CellPropertySettings.flexcpChecked, DRA_MouseRow, DRA_MouseCol) = CellCheckedSettings.flexNoCheckbox Then
            Exit Sub
        End If

        reqGridRow = CInt(GRD_DesignReqApplication.RowData(DRA_MouseRow)) 'get the current row af the application grid
        For j = DRA_MouseRow To 1 Step -1 'search up the grid to find the header checkbox. When the section number is zero, this is the last check box above the current row
            reqGridRow = CInt(GRD_DesignReqApplication.RowData(j))
            If reqGridRow = 0 Then
                applyGridRow = j
                Exit For
            End If
        Next
        SectionCheckBoxSetting = CInt(GRD_DesignReqApplication.Cell(CellPropertySettings.flexcpChecked, applyGridRow, DRA_MouseCol))

    End Sub

#End Region

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Friend Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


#Region "Collapsible panel"


    Private Sub SPL_DR_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SPL_DR.SplitterMoved

        If pnlClickFlag = False Then
            ' Only user drags are recorded, so the position to restore is never the fixed 900 set
            ' on contraction.
            previousSplitLoc = SPL_DR.SplitPosition
        End If

    End Sub


    Private Sub PNL_AssignDR_PanelContracted(ByVal p As AFTPanelXpand) Handles PNL_AssignDR.PanelContracted

        ' Any SplitterMoved raised by the assignments below is ignored while this flag is set, so
        ' previousSplitLoc keeps the user's position.
        pnlClickFlag = True 'Controls whether the splitter events are ignored or not
        If PNL_DefineDR.IsExpanded Then
            ' The splitter is only moved while the define panel is expanded, because otherwise it
            ' has no meaningful position.
            SPL_DR.SplitPosition = 900 'if Pipe controls are displayed, then set the splitter to its default

        End If

        pnlClickFlag = False 'Re-enable splitter controls

    End Sub

    Private Sub PNL_AssignDR_PanelExpanded(ByVal p As AFTPanelXpand) Handles PNL_AssignDR.PanelExpanded


        pnlClickFlag = True 'Controls whether the splitter events are ignored or not
        If PNL_DefineDR.IsExpanded Then
            ' If the user never dragged the splitter, previousSplitLoc is still 0 and that is what
            ' is restored.
            SPL_DR.SplitPosition = previousSplitLoc
        End If
        pnlClickFlag = False 'Re-enable splitter controls

    End Sub


#End Region

#Region "Lock handling Code"

    Private Sub CHK_Lock_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Lock.CheckedChanged

        'using Lockstatus.FILE_SIZE_DESIGN_REQUIREMENTS button because no separate status for design reqs as there is no separate file saving
        FORMSizingPanel.SetLockStatus(3, CHK_Lock.Checked)

        ' Configure the lock control for the current Lock Status.
        If OptimizationData.PanelLockStatus(3) = True Then
            CHK_Lock.Image = My.Resources.Sizing_16x16_Locked
            CHK_Lock.BackColor = Windows.Forms.ControlPaint.Light(System.Drawing.SystemColors.Info)

            ' Locking disables all five editing buttons.
            BTN_NewDR.Enabled = False
            BTN_DuplicateDR.Enabled = False
            BTN_RenameDR.Enabled = False
            BTN_DeleteDR.Enabled = False
            BTN_DeleteAllDR.Enabled = False
        Else
            CHK_Lock.Image = My.Resources.Sizing_16x16_Unlocked
            CHK_Lock.BackColor = SystemColors.ControlLight

            ' Unlocking re-enables only New and Delete All; Duplicate, Rename and Delete are left
            ' as they are here.
            BTN_NewDR.Enabled = True
            BTN_DeleteAllDR.Enabled = True
        End If

        SetOptControlStatus()

    End Sub

    Friend Sub LockStatusChanged() 'Occurs when moving from optimize results back to optimize page
        If OptimizationData.PanelLockStatus(3) = True Then

            ' The selected row is deselected and recoloured so the locked grid shows no active
            ' selection.
            If PreviouslySelectedRow > 0 Then
                GRD_DesignRequirements.IsSelected(PreviouslySelectedRow) = False
                SetDRGridRowColors(PreviouslySelectedRow)

            End If
            BTN_NewDR.Enabled = False
            BTN_DuplicateDR.Enabled = False
            BTN_RenameDR.Enabled = False
            BTN_DeleteDR.Enabled = False
            BTN_DeleteAllDR.Enabled = False
        Else
            BTN_NewDR.Enabled = True
            BTN_DeleteAllDR.Enabled = True
        End If
        SetOptControlStatus()

    End Sub

    ''' <summary>
    ''' The icon fades over LockDelayMax ticks; both start at 20.
    ''' </summary>
    Dim LockShowDelay As Integer = 20, LockDelayMax As Integer = 20

    Private Sub ShowLockNearMouse(ByVal grid As gridTypeEnum)

        ' Resetting the counter restarts the fade if the icon is already showing.
        LockShowDelay = 20
        PIC_LockMouseIcon.Image = My.Resources.Sizing_16x16_Locked
        If grid = SizingDesignRequirementsUC.gridTypeEnum.gridApplication Then
            ' Adding the icon to a grid's Controls makes that grid its parent, so the saved mouse
            ' position is read in that grid's coordinates. A control has one parent, so it leaves
            ' the other grid.
            GRD_DesignReqApplication.Controls.Add(PIC_LockMouseIcon)
            PIC_LockMouseIcon.Location = New Drawing.Point(mouseX_Apply, mouseY_Apply)
        ElseIf grid = SizingDesignRequirementsUC.gridTypeEnum.gridRequirements Then
            GRD_DesignRequirements.Controls.Add(PIC_LockMouseIcon)
            PIC_LockMouseIcon.Location = New Drawing.Point(mouseX_Req, mouseY_Req)
        End If

        PIC_LockMouseIcon.Visible = True
        TIM_ShowLock.Start()

    End Sub

    Private Sub HideLockNearMouse()

        PIC_LockMouseIcon.Visible = False

    End Sub

    Private Sub timer_tick() Handles TIM_ShowLock.Tick

        ' Alpha is Int(LockShowDelay / LockDelayMax * 255): 255 on the first tick, 242 at 19, down
        ' to 12 at 1.
        Dim oldImage As Drawing.Image = PIC_LockMouseIcon.Image
        PIC_LockMouseIcon.Image = GetTranslucentImageFromBitmap(My.Resources.Sizing_16x16_Locked, Int((LockShowDelay / LockDelayMax) * 255))
        If oldImage IsNot Nothing Then oldImage.Dispose()
        LockShowDelay -= 1
        ' The icon is hidden after 20 ticks, once the counter reaches 0.
        If LockShowDelay = 0 Then
            TIM_ShowLock.Stop()
            HideLockNearMouse()
        End If


    End Sub

#End Region
    Private Sub mColorDRPipes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mColorDRPipes.Click

        'Unused feature

    End Sub

    Private Sub mColorPipes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mColorPipes.Click
        SetPipeColorsOnWorkspaceByDR(mColorPipes.Tag)
    End Sub

End Class
