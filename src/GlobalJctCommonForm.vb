' A dialog that edits the common junction settings (elevation, initial pressure and temperature
' guesses, name/number display, icon size, design factor, design alerts and notes) and copies them
' into JctObj(0) when OK is accepted. Load fills the unit lists, the icon size list and the design
' alert list. OK first reruns the Leave validators, which clear the shared CloseFormFlag on a bad
' value, and only then calls TransferJctCommonData and closes with DialogResult.OK. Cancel closes
' without writing anything.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Partial Friend Class GlobalJctCommonForm
	Inherits Form
    Friend Cancelled As Boolean
    ''' <summary>
    ''' Set to True at the start of each OK click and cleared by either Leave validator on an error;
    ''' because it is reset on every click, a failure from an earlier focus change does not block a
    ''' later OK.
    ''' </summary>
    Private CloseFormFlag As Boolean


    Private Sub FrmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Exceptions are swallowed so that a disposal problem never stops the close.
            DisposeControls(Me)
        Catch ex As Exception
            'do nothing because this form is unloading
        End Try
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        CloseFormFlag = True

        ' Runs the pressure and temperature checks even when focus never left the boxes. If either
        ' fails, OK stops here and nothing is written to the record.
        TXT_InitialPressure_Leave(TXT_InitialPressure, New System.EventArgs())
        ' Temperature is validated only when its box is enabled, which Load does only when heat
        ' transfer is modeled.
        If TXT_InitialTemperature.Enabled Then TXT_InitialTemperature_Leave(TXT_InitialTemperature, New System.EventArgs())
        If Not CloseFormFlag Then Exit Sub

        TransferJctCommonData(Me)
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged

        ' The size label and combo stay usable only while the default-size box is unchecked.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled

        If CHK_DefaultIconSize.CheckState = 0 Then
            Try
                ' On unchecking, the combo is preset to the workspace's junction icon size; if no
                ' index can be found, the exception is ignored and the current selection stays.
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(COMPDATA.WorkspacePref.JunctionIconSize)
            Catch ex As Exception
            End Try

        End If

    End Sub


    Private Sub GlobalJctCommonForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        SetFonts(Me)
        AddOrRemoveControlBox(Me, False)

        Load_Length_Units(CMB_ElevationUnits)
        ' Checking this option fires OPT_InitialPressure_CheckedChanged, which loads pressure
        ' units into the units combo; both options are then hidden, so Pressure remains the only
        ' initial guess type the user can reach.
        OPT_InitialPressure.Checked = True
        OPT_InitialHead.Visible = False
        OPT_InitialPressure.Visible = False
        ' The temperature units list is filled only in this branch, so without heat transfer the
        ' units combo stays empty and disabled.
        If IsHeatTransferModeled() Then
            LBL_InitialTemperature.Enabled = True
            TXT_InitialTemperature.Enabled = True
            CMB_InitialTemperatureUnits.Enabled = True
            Load_Temperature_Units(CMB_InitialTemperatureUnits)
        Else
            LBL_InitialTemperature.Enabled = False
            TXT_InitialTemperature.Enabled = False
            CMB_InitialTemperatureUnits.Enabled = False
        End If
        With CMB_IconSize
            .BindStart()

            ' Each item's value is the percentage that TransferJctCommonData stores as ImageSize;
            ' for example, "75%" gives 75.
            .AFTListAdd("200%", 200)
            .AFTListAdd("150%", 150)
            .AFTListAdd("100%", 100)
            .AFTListAdd("75%", 75)
            .AFTListAdd("50%", 50)
            .AFTListAdd("25%", 25)

            .BindEnd()
        End With
        DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)


        ArrangeForm()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    Private Sub TXT_InitialPressure_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_InitialPressure.Leave
        Dim NewValError As Boolean = False
        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", NewValError, OPT_InitialPressure.Checked)
        If NewValError = True Then CloseFormFlag = False

    End Sub


    Private Sub TXT_InitialTemperature_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_InitialTemperature.Leave
        Dim NewValError As Boolean = False 'temperature message value dummy variable, can be ignored

        CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, NewValError)
        If NewValError = True Then CloseFormFlag = False
    End Sub

    Private Sub ArrangeForm()
        '' in case we need to reposition any controls on form based on Heat Transform

    End Sub



    Private Sub TransferJctCommonData(ByRef CurrentForm As Form)
        Dim SelectedItem As AFTListItem

        ' In EXE_Mode a failing statement is skipped and the rest still run, so one unparsable
        ' field does not stop the other fields from being written.
        If EXE_Mode Then On Error Resume Next

        ' Every value below is written to the first element of JctObj.
        Dim JctObjData As CJctCommon = JctObj(0)
        'JCT - ELEVATION
        If Not String.IsNullOrEmpty(TXT_Elevation.Text) Then
            ' An empty elevation box stores 0 with units "None"; the pressure and temperature
            ' blocks below follow the same rule.
            JctObjData.Elevation = CommonNumbers.CSingle(TXT_Elevation.Text, False, False)
            JctObjData.ElevationUnits = CMB_ElevationUnits.Text
        Else
            JctObjData.Elevation = 0
            JctObjData.ElevationUnits = "None"
        End If

        'INITIAL PRESSURE GUESS
        If OPT_InitialHead.Checked Then
            JctObjData.InitialPressureType = ENUMJunctionInitPressType.HEAD

        ElseIf OPT_InitialPressure.Checked Then
            JctObjData.InitialPressureType = ENUMJunctionInitPressType.PRESSURE
        End If


        If Not String.IsNullOrEmpty(TXT_InitialPressure.Text) Then
            JctObjData.InitialPressure = CommonNumbers.CSingle(TXT_InitialPressure.Text, False, False)
            JctObjData.InitialPressureUnits = CMB_InitialPressureUnits.Text
        Else
            JctObjData.InitialPressure = 0R
            JctObjData.InitialPressureUnits = "None"
        End If


        'INITIAL TEMPERATURE GUESS
        If Not String.IsNullOrEmpty(TXT_InitialTemperature.Text) Then
            JctObjData.InitialTemperature = CommonNumbers.CSingle(TXT_InitialTemperature.Text, False, False)
            JctObjData.InitialTemperatureUnits = CMB_InitialTemperatureUnits.Text
        Else
            JctObjData.InitialTemperature = 0R
            JctObjData.InitialTemperatureUnits = "None"
        End If


        'DISPLAY
        JctObjData.ShowNameNum = 0
        ' ShowNameNum adds 1 for the number and 2 for the name, so both boxes checked give 3 and
        ' neither gives 0.
        If CHK_DisplayNumber.Checked Then
            JctObjData.ShowNameNum = 1 '1, shows number
        End If
        If CHK_DisplayName.Checked Then
            JctObjData.ShowNameNum += 2 '2, shows name
        End If

        'SIZE
        Select Case CHK_DefaultIconSize.Checked
            Case False
                ' With the default box unchecked, the chosen percentage is stored; checking the
                ' default stores the marker -1 instead.
                JctObjData.ImageSize = CMB_IconSize.SelectedItem.value
            Case True
                JctObjData.ImageSize = -1
        End Select

        'JCT DESIGN FACTOR
        If Not String.IsNullOrEmpty(TXT_DesignFactorJct.Text) Then
            JctObjData.DesignFactor = CommonNumbers.CSingle(TXT_DesignFactorJct.Text, False, False)
        Else
            ' An empty design factor falls back to 1.
            JctObjData.DesignFactor = 1
        End If

        'DESIGN ALERTS
        JctObjData.ClearAllDesignAlerts()
        ' The alerts were cleared just before, so after this loop the junction holds exactly the
        ' checked alerts, and an unchecked one is removed.
        For Each SelectedItem In LST_DesignAlerts.CheckedItems
            JctObjData.AddDesignAlert(SelectedItem.Value, 2, COMPDATA.objtypesEnum.objtypeJct)
        Next

        'Notes
        JctObjData.Notes = RemoveNotesCRLF(TXT_Notes.Text, "", True)

    End Sub

    Private Sub OPT_InitialHead_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialHead.CheckedChanged
        ' Switching the guess type reloads the units combo with head units; the handler below does
        ' the same with pressure units.
        LoadInitialPressureUnits(CMB_InitialPressureUnitsIndex.Head, CMB_InitialPressureUnits, False)

    End Sub

    Private Sub OPT_InitialPressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure.CheckedChanged
        LoadInitialPressureUnits(CMB_InitialPressureUnitsIndex.Pressure, CMB_InitialPressureUnits, False)

    End Sub

    Private Sub BTN_DAAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        ' The All, None and Invert buttons change only the check marks in the design alert list;
        ' nothing is saved until OK.
        ListSelect(GENERIC_ENUMListSelectAction.SelectAll, LST_DesignAlerts, True)
    End Sub

    Private Sub BTN_DANone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        ListSelect(GENERIC_ENUMListSelectAction.DeselectAll, LST_DesignAlerts, True)
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        ListSelect(GENERIC_ENUMListSelectAction.Invert, LST_DesignAlerts, True)
    End Sub

    Private Sub BTN_Help_Click(sender As Object, e As EventArgs) Handles BTN_Help.Click
        Get_Help(HS.GlobalJctCommon)
    End Sub

End Class
