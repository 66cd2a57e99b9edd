' Part of the output preference form that registers icon images in a fixed order, disposes
' controls on close, and reads the selected output object type from the active tab. It also loads
' the available output parameters into a list and, for pipes and junctions only, into a tree
' grouped by output group. LoadAvailParamsForType runs once per parameter and keeps a running
' count through its ByRef argument. Option Compare Text makes string comparisons with operators,
' such as the filter placeholder check, case-insensitive.
Option Compare Text
Option Explicit On
Option Strict On

Imports AFT.IconComboBoxSpace
Imports AFT.RichEditControl.SpreadsheetToolBar

Partial Friend Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

    Public WithEvents BTN_ClearColors As Button
    Public WithEvents CHK_IncMomentum As CheckBox
    Public WithEvents CHK_IncFriction As CheckBox
    Public WithEvents CHK_ShowResultsDiagram As CheckBox
    Public WithEvents TVW_OutputTypeParameters As TreeView
    Public WithEvents LBL_ReadOnly As Label

    ''' <summary>
    ''' Images are appended, so each trailing comment gives the index only if the list starts empty;
    ''' inserting or reordering shifts every later index.
    ''' </summary>
    Private Sub SetOutputButtonIconImages()
        OCButtonIcons.Images.Add(My.Resources.ocPipeOutput)       'PIPE OUTPUT (0)
        OCButtonIcons.Images.Add(My.Resources.ocJctOutput)        'JUNCTION OUTPUT (1)
        OCButtonIcons.Images.Add(My.Resources.ocPumps)       'PUMP PARAMETERS  (2)
        OCButtonIcons.Images.Add(My.Resources.ocValves)       'VALVE PARAMETERS (3)
        OCButtonIcons.Images.Add(My.Resources.ocHEX)       'HEAT EXCHANGE PARAMETERS (4)
        OCButtonIcons.Images.Add(My.Resources.ocReservoirs)       '(5)
        OCButtonIcons.Images.Add(My.Resources.ocTankOutput)       'TANK PARAMETERS (6)
        OCButtonIcons.Images.Add(My.Resources.ocCostReport)       'COST REPORT (7)
        OCButtonIcons.Images.Add(My.Resources.ocPipeHT)       '(8)
        OCButtonIcons.Images.Add(My.Resources.ocPipeTrans)  'PIPE TRANSIENT PARAMETERS (9)
        OCButtonIcons.Images.Add(My.Resources.ocJctTrans)       'JUNCTION DELTA CONDITIONS (10)
        OCButtonIcons.Images.Add(My.Resources.ocPumpTrans)       'PUMP TRANSIENT PARAMETERS (11)
        OCButtonIcons.Images.Add(My.Resources.ocValveTrans)       'VALVE TRANSIENT PARAMETERS (12)
        OCButtonIcons.Images.Add(My.Resources.ocHEXTrans)       'HEAT EXCHANGE TRANSIENT PARAMETERS (13)
        OCButtonIcons.Images.Add(My.Resources.ocReservoirTrans)       '(14)
        OCButtonIcons.Images.Add(My.Resources.ocTankTrans)       'TANK TRANSIENT PARAMETERS (15)
        OCButtonIcons.Images.Add(My.Resources.ocSlurryOutput)    'SLURRY OPTION (16)
        OCButtonIcons.Images.Add(My.Resources.ocSlurryTrans)    'SLURRY OPTION (17)
        OCButtonIcons.Images.Add(My.Resources.ocPipeOpt)    'PIPE OPTIMIZATION (18)
        OCButtonIcons.Images.Add(My.Resources.ocForces16)    '(19)

    End Sub

    ''' <summary>
    ''' Any exception from DisposeControls is swallowed, so a disposal failure does not stop the
    ''' form from closing.
    ''' </summary>
    Private Sub FrmClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            DisposeControls(Me)
        Catch ex As Exception

        End Try
    End Sub

    Private Function GetOutputType() As objtypesEnum
        Dim RetVal As objtypesEnum = objtypesEnum.objtypeBoth
        Dim tmody As String
        tmody = TBS_OutputType.SelectedTab.Name
        ' Only the last two characters of the tab name are taken, so each output tab's name must
        ' end in its two-character enum code; the default set above is always replaced.
        tmody = RightX(tmody, 2)
        RetVal = CType(CInteger(tmody), objtypesEnum)
        Return RetVal
    End Function

    ''' <summary>
    ''' totalpossible counts every parameter that passes the availability check, even one the
    ''' filters later hide.
    ''' </summary>
    Private Sub LoadAvailParamsForType(ByRef LocalObjType As objtypesEnum, ByRef LocalOutputObj As COutputParam, ByRef totalpossible As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim SubDir As String, UseParam As Boolean
        Dim nd As TreeNode, nd2 As TreeNode

        With LocalOutputObj
            ' A negative DisplayStatus or OutputGroup marks the parameter as unavailable, so it
            ' returns before being counted.
            If .DisplayStatus < 0 Or .OutputGroup < 0 Then Exit Sub
            totalpossible += 1

            ' Only pipes and junctions are run through FilterAccept; every other object type
            ' starts out accepted.
            If LocalObjType = objtypesEnum.objtypePipe Or LocalObjType = objtypesEnum.objtypeJct Then
                If FilterAccept(.OutputCtrlName) Then
                    UseParam = True
                Else
                    UseParam = False
                End If
            Else
                UseParam = True
            End If
            If Not String.IsNullOrEmpty(txtFilter.Text) Then

                ' The localized "<Filter>" placeholder counts as no filter. Otherwise a match is
                ' case-insensitive: typing "vel" keeps any name that contains "VEL" once
                ' uppercased.
                If txtFilter.Text <> "<" & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Filter") & ">" Then
                    If ToUpperAFT(.OutputCtrlName).IndexOf(ToUpperAFT(txtFilter.Text)) = -1 Then
                        UseParam = False
                    End If
                End If
            End If
            If UseParam = True Then

                Me.LST_OutputTypeParameters.AFTListAdd(.OutputCtrlName, .ID)

                If LocalObjType = objtypesEnum.objtypePipe Or LocalObjType = objtypesEnum.objtypeJct Then
                    ' For example, ID 12 gives "P12", which serves as both the tree key and the
                    ' Tag.
                    SubDir = "P" & ToSTR(.ID)
                    ' The parent node is looked up by group name, so the group nodes must already
                    ' be in the tree before this runs.
                    nd2 = TVW_OutputTypeParameters.Nodes(OUTPUT.GetOutputGroupName(.OutputGroup))
                    nd = nd2.Nodes.Add(SubDir, .OutputCtrlName)
                    nd.Tag = SubDir
                End If

            End If
        End With
    End Sub

End Class
