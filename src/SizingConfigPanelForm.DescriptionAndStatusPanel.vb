' Drives the sizing configuration form's description and status areas. A button ID selects HTML
' help text for the description label, and each numbered link in that text is turned into a help
' code for Get_Help. RefreshSizingIconsStatus takes seven "is defined" flags and seven lists of
' undefined items, redraws the panel buttons with lock and status overlays, and then fills the
' status navigation bar. That bar holds one group per sizing panel, each with a header icon and a
' text box of outstanding items. Resize and docking handlers keep the layout, colours and saved
' toolbar orientation in step with the form.
Option Explicit On
Partial Friend Class SizingConfigPanelForm
    Inherits Form

    ''' <summary>
    ''' Keeps the description area near DescriptionHeight when there is room and sets the parent
    ''' form's colours. It also decides whether the button-panel scroll buttons are shown.
    ''' </summary>
    Private Sub SizingConfigPanelForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ' With DescriptionHeight 150 and a container 400 tall, 400 exceeds 225, so the splitter
        ' goes to 250 and the description keeps 150. At height 200 the splitter falls back to 67%,
        ' which is 134.
        If SplitContainerControl1.Height > Me.DescriptionHeight * 1.5 Then
            Me.SplitContainerControl1.SplitterPosition = Me.SplitContainerControl1.Height - Me.DescriptionHeight
        Else
            Me.SplitContainerControl1.SplitterPosition = CInt(Me.SplitContainerControl1.Height * 0.67)
        End If

        ' Colours are copied only when the parent form reference exists, so a resize before it is
        ' set does not fail here.
        If FORMMDI IsNot Nothing Then
            PNL_SizingButtonControl.GradientButtonHoverLight = FORMMDI.MDIBackColor
            PNL_SizingButtonControl.GradientButtonNormalLight = FORMMDI.MDIBackColor
            PNL_SizingButtonControl.GradientButtonHoverDark = Windows.Forms.ControlPaint.Dark(FORMMDI.MDIBackColor)
            PNL_SizingButtonControl.GradientButtonNormalDark = Windows.Forms.ControlPaint.Dark(FORMMDI.MDIBackColor)
            Me.BackColor = FORMMDI.MDIBackColor
        End If

        ' The width limit is higher when dependent design cases are enabled. Below the limit the
        ' left and right buttons are shown; at or above it they are hidden.
        If Me.Width < If(OptimizationData.DependentDesignCase, 670, 600) Then
            BTN_ButtonPanelLeft.Visible = True
            BTN_ButtonPanelRight.Visible = True
        Else
            BTN_ButtonPanelLeft.Visible = False
            BTN_ButtonPanelRight.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Builds the HTML text for one panel's description label. Each href number in the text is a
    ''' link ID that LBL_DescriptionTextHTML_HyperlinkClick maps to a help code. An ID with no
    ''' matching case yields only AdditionalText, if any.
    ''' </summary>
    Friend Sub FillDescriptionText(ByVal TextControlID As sizingpanelButtonsEnum, Optional AdditionalText As String = "")

        Dim stLabel As New Text.StringBuilder

        Dim sizingCostStringLower As String
        ' The wording follows GetSizingCostString, so every sentence below says either "Cost" or
        ' that string's alternative, with a lowercase copy for mid-sentence use.
        Dim sizingCostString As String = GetSizingCostString(False)
        sizingCostStringLower = sizingCostString.ToLower
        Dim sizeAssignmentString As String

        ' The Candidate Sets text names the assignments panel, so its caption must match the cost
        ' wording. "Cost" gives "Size/Cost Assignments"; anything else gives "Sizing Assignments".
        If sizingCostString = "Cost" Then sizeAssignmentString = "Size/Cost Assignments" Else sizeAssignmentString = "Sizing Assignments"

        Select Case TextControlID

            Case sizingpanelButtonsEnum.sizingpanelObjective

                stLabel.AppendLine("<b>Sizing Level</b>")
                stLabel.AppendLine()
                ' Numbers written into href attributes become the Link value of the click event.
                ' Reusing a number here, such as 7 for Common Size Group in several cases, sends
                ' every such link to the same help topic.
                stLabel.AppendLine("    Perform Sizing - ANS will automatically size the system based on the <b><href=" & 1 & ">Objective</href></b> and selected options.")
                stLabel.AppendLine("    Calculate " & sizingCostString & ", Do Not Size - ANS will determine the " & sizingCostStringLower & " of the system based on the original model.")
                stLabel.AppendLine("    Do Not Size - ANS will run the model as though it is a normal Contoso Fathom run, without any sizing or " & sizingCostStringLower & " calculations.")
                stLabel.AppendLine()
                stLabel.AppendLine("The <b><href=" & 1 & ">Objective</href></b> is the goal of the sizing process. Physical quantities such as pipe weight or volume can be " _
                                   & "minimized or maximized, which is often a good approximation for the actual system monetary cost. Monetary Cost can also be used as " _
                                   & "the Objective.")
                stLabel.AppendLine()
                stLabel.AppendLine("The <b><href=" & 2 & ">Monetary Cost</href></b> Objective can size for both <b><href=" & 3 & ">Initial Costs And Recurring Costs</href></b>, and various combinations " _
                                   & "thereof. Initial Costs (Material and Installation) describe costs that are only paid one time, and thus do not require any System Life data. Recurring " _
                                   & "Costs (Energy and Maintenance) describe costs that will accumulate over the lifetime of the system, and will require System Life data. Cost Types can be " _
                                   & "placed in the ‘Cost Report Only’ column if that type should not influence the Sizing calculations, but desired to be calculated and displayed.")
                stLabel.AppendLine()
                stLabel.AppendLine("<b><href=" & 4 & ">Read More...</href></b>")

            Case sizingpanelButtonsEnum.sizingpanelSizeCostAssignments

                stLabel.AppendLine("Automatically Size - The best size for this pipe, with respect to the specified Sizing Objective, will be selected.")
                stLabel.AppendLine("    -Always Include In " & sizingCostString & " - " & sizingCostString & " for this pipe will be considered.")
                stLabel.AppendLine("    -Include in " & sizingCostString & " if Size Changes - Only considers pipe " & sizingCostStringLower & " if the <b><href=" & 5 & ">Automatically Selected Pipe Size</href></b> is different than the initial size.")
                stLabel.AppendLine()
                stLabel.AppendLine("Do Not Size - The pipe will not change from the initial size.")
                stLabel.AppendLine("    -Include in " & sizingCostString & " - The " & sizingCostStringLower & " of the pipe will be included in the <b><href=" & 6 & ">" & sizingCostString & " Report</href></b>, but it will not be sized. This may represent a pipe that impacts " & sizingCostStringLower & " but must be a certain size for an unrelated reason.")
                stLabel.AppendLine("    -Do Not Include in " & sizingCostString & " - The pipe is not sized or included in the " & sizingCostString & " Report. Useful for existing pipes that cannot be replaced.")
                stLabel.AppendLine()
                stLabel.AppendLine("<b><href=" & 7 & ">Common Size Group</href></b> – Sometimes it is necessary or desirable for pipes to be the same size. For example, multiple pipes on the Workspace may represent one pipe in the field, such as a header with branching pipes. In this case, the individual pipe sections along the header are not typically sized independently. Adding pipes to a Common Size Group forces them all to be selected as the same size.")
                stLabel.AppendLine()
                stLabel.AppendLine("<b><href=" & 8 & ">Read More...</href></b>")

            Case sizingpanelButtonsEnum.sizingpanelCandidateSets

                stLabel.AppendLine("A <b><href=" & 9 & ">Candidate Set</href></b> contains a list of all possible pipe sizes that are considered during sizing.")
                stLabel.AppendLine()
                stLabel.AppendLine("Pipes marked under 'Automatically Size' in the <b><href=" & 8 & ">" & sizeAssignmentString & "</href></b> Panel will require a Candidate Set assignment in order to be sized. " _
                                   & "All pipes that share a <b><href=" & 7 & ">Common Size Group</href></b> are assigned to the same Candidate Set.")
                stLabel.AppendLine()
                stLabel.AppendLine("Multiple Candidate Sets may be defined, but only one set may be assigned to any given pipe or Common Size Group.")
                stLabel.AppendLine()
                stLabel.AppendLine("<b><href=" & 10 & ">Read More...</href></b>")

            Case sizingpanelButtonsEnum.sizingpanelDesignRequirements

                stLabel.AppendLine("<b><href=" & 11 & ">Design Requirements</href></b> ensure that the system will meet design criteria, such as minimum or maximum flow rates, pressures, or temperatures. " _
                                   & "They can be assigned to any compatible pipe or junction, and multiple Design Requirements can be assigned to individual pipes or junctions.")
                stLabel.AppendLine()
                stLabel.AppendLine("Design Requirements can be assigned to entire <b><href=" & 7 & ">Common Size Groups</href></b> or, if necessary, to individual pipes within the Common Size Group.")
                stLabel.AppendLine()
                stLabel.AppendLine("Note that system requirements are sometimes defined as boundaries. Defining a requirement as a boundary instead of a Design Requirement is more restrictive and may have " _
                                   & "unintended consequences. See <b><href=" & 12 & ">Boundaries vs. Design Requirements</href></b>.")
                stLabel.AppendLine()
                stLabel.AppendLine("<b><href=" & 13 & ">Read More...</href></b>")

            Case sizingpanelButtonsEnum.sizingpanelCostDB

                stLabel.AppendLine("If the <b><href=" & 4 & ">Objective</href></b> is based on <b><href=" & 2 & ">Monetary Cost</href></b>, then cost information for each sized component must be available. These costs " _
                                   & "are defined with <b><href=" & 14 & ">Cost Databases</href></b>.")
                stLabel.AppendLine()
                stLabel.AppendLine("All costs that can be potentially encountered during the sizing process must be defined. For example, if Material cost is considered as part of the <b><href=" & 4 & ">Objective</href></b>, " _
                                   & "then every candidate pipe in assigned <b><href=" & 10 & ">Candidate Sets</href></b> must have a Material cost defined.")
                stLabel.AppendLine()
                stLabel.AppendLine("If a cost type (e.g. Maintenance) is not included in the Objective or Cost Report, then components do not need to have costs of that type defined in the Cost Database.")
                stLabel.AppendLine()
                stLabel.AppendLine("A Cost Database must be associated with an <b><href=" & 15 & ">Engineering Database</href></b>. An Engineering Database contains physical definitions of a component such as a pipe " _
                                   & "or junction. To define costs for components, such as pumps or valves, they must first be defined and added to an Engineering Database.")
                stLabel.AppendLine()
                stLabel.AppendLine("<b><href=" & 16 & ">Read More...</href></b>")

            Case sizingpanelButtonsEnum.sizingpanelSizingMethod

                stLabel.AppendLine("<b><href=" & 17 & ">Sizing Type</href></b> describes how the chosen <b><href=" & 18 & ">Search Method</href></b> will select pipe sizes.")
                stLabel.AppendLine("    -Continuous Sizing will seek to find the best theoretical pipe size. While this represents the best possible system, the <b><href=" & 5 & ">Automatically Selected Pipe Sizes</href></b> will likely not be commercially available.")
                stLabel.AppendLine("    -Discrete Sizing will seek to find the ideal pipe size listed in the Candidate Set. These solutions are usually near, but never better than, the continuous solution.")
                stLabel.AppendLine()
                stLabel.AppendLine("There are numerous Search Methods available for Sizing. The best Method may vary depending on the situation, and different Search Methods may yield different results for an equivalent system, so it is a good practice to compare several Methods for any sizing problem. Note that some of these Search Methods will not be available unless the Sizing Type is 'Discrete Sizing'.")
                stLabel.AppendLine()
                stLabel.AppendLine("<b><href=" & 19 & ">Read More...</href></b>")

            Case sizingpanelButtonsEnum.sizingpanelDependentDesignCases

                stLabel.AppendLine("Many systems have multiple <b><href=" & 13 & ">Design Requirements</href></b> that apply for different operating conditions which must be accounted for in the overall system design. These variable conditions may be due to seasonal effects, or variations in system operation.")
                stLabel.AppendLine()
                stLabel.AppendLine("<b><href=" & 21 & ">Read More...</href></b>")

            Case sizingpanelButtonsEnum.sizingpanelSummary

                ' The summary text has no links, so clicking in it never reaches Get_Help.
                stLabel.AppendLine("This Panel summarizes the Sizing parameters that have been selected in the preceding Sizing Panels.")
                stLabel.AppendLine()

        End Select


        ' Extra text supplied by the caller is appended after the panel's standard description.
        If AdditionalText <> "" Then stLabel.AppendLine(AdditionalText)

        ' The height is cleared before the new text is assigned, so the previous description's
        ' height is not kept.
        LBL_DescriptionTextHTML.Height = 0
        LBL_DescriptionTextHTML.Text = stLabel.ToString
        ' With NoWrap set, the only line breaks in the label are the ones AppendLine inserted
        ' above.
        LBL_DescriptionTextHTML.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        LBL_DescriptionTextHTML.Appearance.Options.UseTextOptions = True

    End Sub

    ''' <summary>
    ''' Translates the clicked link's href value into a help code and opens that help. For example,
    ''' link 7 (Common Size Group) gives 12008 and link 14 gives 3005. A value not listed keeps the
    ''' default 12000.
    ''' </summary>
    Private Sub LBL_DescriptionTextHTML_HyperlinkClick(sender As Object, e As DevExpress.Utils.HyperlinkClickEventArgs) Handles LBL_DescriptionTextHTML.HyperlinkClick

        Dim helpCode As Integer = 12000

        ' Link is the href text from the label, so VB compares it with these integer cases after
        ' conversion.
        Select Case e.Link
            Case 0
                helpCode = 12001

            Case 1
                helpCode = 12002

            Case 2
                helpCode = 12003

            Case 3
                helpCode = 12004

            Case 4
                helpCode = 12005

            Case 5
                helpCode = 12006

            Case 6
                helpCode = 12007

            Case 7
                helpCode = 12008

            Case 8
                helpCode = 12009

            Case 9
                helpCode = 12010

            Case 10
                helpCode = 12011

            Case 11
                helpCode = 12012

            Case 12
                helpCode = 12013

            Case 13
                helpCode = 12014

            Case 14
                helpCode = 3005

            Case 15
                helpCode = 12015

            Case 16
                helpCode = 12016

            Case 17
                helpCode = 12017

            Case 18
                helpCode = 12018

            Case 19
                helpCode = 12019

            Case 20
                helpCode = 543

            Case 21
                helpCode = 12020

        End Select

        ' Each click, matched or not, ends in exactly one Get_Help call.
        Call Get_Help(helpCode)

    End Sub

    ''' <summary>
    ''' Collapses or restores the description panel. A bottom panel 30 pixels tall is treated as
    ''' collapsed.
    ''' </summary>
    Private Sub PNL_Description_CustomButtonClick(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles PNL_Description.CustomButtonClick

        If Me.SplitContainerControl1.Panel2.Height <> 30 Then

            ' The current splitter position is saved in Panel1.Tag before collapsing, so the
            ' restore branch can return to it.
            Me.SplitContainerControl1.Panel1.Tag = Me.SplitContainerControl1.SplitterPosition
            ' Moving the splitter to the full container height leaves only the bottom panel's
            ' minimum height showing.
            Me.SplitContainerControl1.SplitterPosition = Me.SplitContainerControl1.Height
            e.Button.Properties.Image = My.Resources.chevronup
        Else
            ' If the panel is restored before any collapse has saved a position, three quarters of
            ' the height is used. For a 400-pixel container that is 300.
            If Me.SplitContainerControl1.Panel1.Tag Is Nothing Then Me.SplitContainerControl1.Panel1.Tag = Me.SplitContainerControl1.Height - Me.SplitContainerControl1.Height / 4
            Me.SplitContainerControl1.SplitterPosition = CInt(Me.SplitContainerControl1.Panel1.Tag)
            ' The chevron image shows which way the next click will move the panel.
            e.Button.Properties.Image = My.Resources.chevrondown
        End If

    End Sub

    ''' <summary>
    ''' Docks the sizing button panel at the bottom and stores that choice in the sizing
    ''' preferences, so the orientation is kept beyond this form.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles BTN_DockBottom.Click

        PNL_SizingButtonControl.Dock = Windows.Forms.DockStyle.Bottom
        ' Only the button for the other dock position stays visible.
        BTN_DockBottom.Visible = False
        BTN_DockTop.Visible = True
        COMPDATA.SizingPrefs.SNPOrientation = GlobalMod.sizingPreferences.SNPOrientationEnum.SNPOrientBottom

    End Sub

    ''' <summary>
    ''' Mirror of the bottom-dock handler. It docks the panel at the top and stores the top
    ''' orientation.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles BTN_DockTop.Click

        PNL_SizingButtonControl.Dock = Windows.Forms.DockStyle.Top
        BTN_DockBottom.Visible = True
        BTN_DockTop.Visible = False
        COMPDATA.SizingPrefs.SNPOrientation = GlobalMod.sizingPreferences.SNPOrientationEnum.SNPOrientTop

    End Sub
    ''' <summary>
    ''' Takes seven status flags and seven lists of undefined items, indexed by panel from Objective
    ''' (0) to Dependent Design Cases (6). Both arrays need at least seven entries. The lists are
    ''' kept in undefinedItems for RefreshSizingStatusPanel, which is called at the end, so this
    ''' method must run before any direct call to that one.
    ''' </summary>
    Friend Sub RefreshSizingIconsStatus(undefinedItemsIn As Collections.Generic.List(Of String)(), IsDefinedIn() As Boolean)

        For i As Integer = 0 To 6
            IsDefined(i) = IsDefinedIn(i)
        Next

        For i As Integer = 0 To 6

            ' The base icon is cloned so the overlays are drawn on a copy. Because of this,
            ' repeated refreshes do not stack locks or status marks onto SizingIcons.
            Dim iconNew As Bitmap = CType(SizingIcons(i).Clone(), Bitmap)
            Dim blendedImage As Drawing.Graphics = Drawing.Graphics.FromImage(iconNew)

            ' The lock mark goes at the top right (x 25) and the defined or undefined mark at the
            ' bottom left (y 25) of the same button image.
            If OptimizationData.PanelLockStatus(i) = True Then blendedImage.DrawImage(Me.LockImage, New Point(25, 0))
            Select Case IsDefined(i)
                Case True
                    blendedImage.DrawImage(Me.DefinedImage, New Point(0, 25))
                Case False
                    blendedImage.DrawImage(Me.UndefinedImage, New Point(0, 25))
            End Select

            ' The Graphics object is released before the bitmap is handed to the button.
            blendedImage.Dispose()
            Me.PNL_SizingButtonPanel.Buttons(i).Properties.Image = iconNew

        Next

        undefinedItems = undefinedItemsIn

        RefreshSizingStatusPanel(False)

    End Sub

    ''' <summary>
    ''' Rebuilds the status navigation bar from IsDefined and undefinedItems. It relies on
    ''' RefreshSizingIconsStatus having stored both first. Indexes 0 to 6 map, in order, to
    ''' Objective, Cost Assignments, Candidate Sets, Design Requirements, Cost Databases, Method and
    ''' Dependent Design Cases.
    ''' </summary>
    Friend Sub RefreshSizingStatusPanel(Optional OpenPanel As Boolean = False)

        Dim objStringBuilder As New Text.StringBuilder()
        Dim costAssignmentStringBuilder As New Text.StringBuilder()
        Dim candidateSetStringBuilder As New Text.StringBuilder()
        Dim DesignRequirementStringBuilder As New Text.StringBuilder()
        Dim costDatabaseStringBuilder As New Text.StringBuilder()
        Dim methodStringBuilder As New Text.StringBuilder()
        Dim DDCStringBuilder As New Text.StringBuilder()

        ' When the panel is opened, every group is collapsed first. Then only groups whose panel
        ' is undefined are expanded, which puts incomplete items in front of the user.
        If OpenPanel Then
            ' The flag is raised while groups are expanded in bulk and lowered once the layout is
            ' done.
            SuppressNavGroupResize = True
            For Each grp As DevExpress.XtraNavBar.NavBarGroup In Me.NVB_Status.Groups
                grp.Expanded = False
            Next
            Me.PNL_UndefinedItems.Visible = True
            Splitter2.Visible = True
            ' Opening sets the undefined-items panel width to 400 each time, regardless of any
            ' earlier drag.
            Splitter2.SplitPosition = 400
            GRP_Objective.Expanded = Not IsDefined(0)
            GRP_CostAssign.Expanded = Not IsDefined(1)
            GRP_CandSets.Expanded = Not IsDefined(2)
            GRP_CostDBs.Expanded = Not IsDefined(4)
            GRP_DesReqs.Expanded = Not IsDefined(3)
            GRP_Method.Expanded = Not IsDefined(5)
            GRP_DDCs.Expanded = Not IsDefined(6)
            ' The Engineering objective category gives "Sizing Assignments"; every other category
            ' gives "Cost Assignments".
            GRP_CostAssign.Caption = If(OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering, "Sizing", "Cost") & " Assignments"
            SuppressNavGroupResize = False
        End If

        ' Each undefined item goes on its own line in the matching text box. An empty list clears
        ' that box.
        For i As Integer = 0 To undefinedItems(0).Count - 1
            objStringBuilder.AppendLine(undefinedItems(0)(i))
        Next
        Me.RTB_ObjectiveItems.Text = objStringBuilder.ToString

        For i As Integer = 0 To undefinedItems(1).Count - 1
            costAssignmentStringBuilder.AppendLine(undefinedItems(1)(i))
        Next
        Me.RTB_CostAssignments.Text = costAssignmentStringBuilder.ToString

        For i As Integer = 0 To undefinedItems(2).Count - 1
            candidateSetStringBuilder.AppendLine(undefinedItems(2)(i))
        Next
        Me.RTB_CandidateSetstems.Text = candidateSetStringBuilder.ToString

        For i As Integer = 0 To undefinedItems(3).Count - 1
            DesignRequirementStringBuilder.AppendLine(undefinedItems(3)(i))
        Next
        Me.RTB_DesignReqItems.Text = DesignRequirementStringBuilder.ToString

        For i As Integer = 0 To undefinedItems(4).Count - 1
            costDatabaseStringBuilder.AppendLine(undefinedItems(4)(i))
        Next
        Me.RTB_CostDBsItems.Text = costDatabaseStringBuilder.ToString

        For i As Integer = 0 To undefinedItems(5).Count - 1
            methodStringBuilder.AppendLine(undefinedItems(5)(i))
        Next
        Me.RTB_Method.Text = methodStringBuilder.ToString

        For i As Integer = 0 To undefinedItems(6).Count - 1
            DDCStringBuilder.AppendLine(undefinedItems(6)(i))
        Next
        Me.RTB_DDCs.Text = DDCStringBuilder.ToString

        'Draw incompleteness icon on Group header
        DrawAndSetStatusPanelIcons(My.Resources.Sizing_16x16_Objective, IsDefined(0), Me.GRP_Objective)
        ' Header icons are rebuilt on every refresh, so they always match the current IsDefined
        ' flags.
        DrawAndSetStatusPanelIcons(My.Resources.Sizing_16x16_SizeCost, IsDefined(1), Me.GRP_CostAssign)
        DrawAndSetStatusPanelIcons(My.Resources.Sizing_16x16_CandSets, IsDefined(2), Me.GRP_CandSets)
        DrawAndSetStatusPanelIcons(My.Resources.Sizing_16x16_DesignReq, IsDefined(3), Me.GRP_DesReqs)
        DrawAndSetStatusPanelIcons(My.Resources.Sizing_16x16_CostDBs, IsDefined(4), Me.GRP_CostDBs)
        DrawAndSetStatusPanelIcons(My.Resources.Sizing_16x16_Method, IsDefined(5), Me.GRP_Method)
        DrawAndSetStatusPanelIcons(My.Resources.Sizing_16x16_DesignCases, IsDefined(6), Me.GRP_DDCs)

        ' Group heights are recalculated after the text boxes are filled, so the heights reflect
        ' the new contents.
        SetStatusGroupHeights()

        If FORMMDI.PNL_MainToolBars1.Visible = True Then

        End If

    End Sub

    ''' <summary>
    ''' Builds a 36×16 header image with the defined or undefined 16×16 mark at x 0 and the panel
    ''' icon at x 18. This leaves a two-pixel gap between them.
    ''' </summary>
    Private Sub DrawAndSetStatusPanelIcons(panelIcon As Bitmap, status As Boolean, group As DevExpress.XtraNavBar.NavBarGroup)
        Dim newGrpImage As New Bitmap(36, 16)
        Dim blendedGrpImage As Drawing.Graphics = Drawing.Graphics.FromImage(newGrpImage)
        ' A True status selects the defined mark; False selects the undefined mark.
        blendedGrpImage.DrawImage(If(status = True, My.Resources.Sizing_16x16_Defined, My.Resources.Sizing_16x16_Undefined), New Point(0, 0))
        blendedGrpImage.DrawImage(panelIcon, New Point(18, 0))
        blendedGrpImage.Dispose()
        group.SmallImage = newGrpImage
    End Sub

    ''' <summary>
    ''' Shows or hides the undefined-items panel together with its splitter, so the two are never
    ''' left out of step.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        Splitter2.Visible = Not Splitter2.Visible
        PNL_UndefinedItems.Visible = Not PNL_UndefinedItems.Visible
    End Sub

    ''' <summary>
    ''' The close picture uses the same toggle as Button1, so either control can reopen what the
    ''' other hid.
    ''' </summary>
    Private Sub PIC_Close_Click(sender As Object, e As EventArgs) Handles PIC_Close.Click
        Splitter2.Visible = Not Splitter2.Visible
        PNL_UndefinedItems.Visible = Not PNL_UndefinedItems.Visible
    End Sub

    ''' <summary>
    ''' Shows the hover version of the cancel image while the pointer is over the close picture.
    ''' </summary>
    Private Sub PIC_Close_MouseEnter(sender As Object, e As EventArgs) Handles PIC_Close.MouseEnter
        PIC_Close.Image = My.Resources.Sizing_19x19_CancelHover
    End Sub

    ''' <summary>
    ''' Puts back the normal cancel image when the pointer leaves.
    ''' </summary>
    Private Sub PIC_Close_MouseLeave(sender As Object, e As EventArgs) Handles PIC_Close.MouseLeave
        PIC_Close.Image = My.Resources.Sizing_19x19_Cancel
    End Sub

    ''' <summary>
    ''' Expands every status group in one batch. ContractingOrExpandingAll is raised during the loop
    ''' and lowered afterwards. BeginUpdate and EndUpdate hold off repainting until all groups are
    ''' set.
    ''' </summary>
    Private Sub BTN_Expand_Click(sender As Object, e As EventArgs) Handles BTN_Expand.Click
        ContractingOrExpandingAll = True
        NVB_Status.BeginUpdate()
        For Each grp As DevExpress.XtraNavBar.NavBarGroup In Me.NVB_Status.Groups
            grp.Expanded = True
        Next
        NVB_Status.EndUpdate()
        ContractingOrExpandingAll = False
        ' Heights are recalculated once, after the batch, rather than once per group.
        SetStatusGroupHeights()
    End Sub

    ''' <summary>
    ''' Collapses every status group in one batch, under the same flag and BeginUpdate/EndUpdate
    ''' pairing as the expand handler.
    ''' </summary>
    Private Sub BTN_Contract_Click(sender As Object, e As EventArgs) Handles BTN_Contract.Click
        ContractingOrExpandingAll = True
        NVB_Status.BeginUpdate()
        For Each grp As DevExpress.XtraNavBar.NavBarGroup In Me.NVB_Status.Groups
            grp.Expanded = False
        Next
        NVB_Status.EndUpdate()
        ContractingOrExpandingAll = False
    End Sub

End Class
