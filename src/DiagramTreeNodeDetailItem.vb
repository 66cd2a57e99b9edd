' Renders one detail block or one link label inside a Northwoods Go diagram tree, as a GoText that
' paints itself instead of using the base text drawing. When built as a parent connection, it
' draws the owning node's type name and its own text, shows a hand cursor, and on click asks the
' document to select and show nodes. Otherwise it shows rows of label/value pairs. SetDetails must
' run before painting or tooltips have content: it fills DetailStrings once, from objects such as
' PipeObj, JctObj and the constraint sets chosen by the owning tree node's type, and then sets
' DetailHeight. Each row marks its label/value split with "<:>", which DrawDetailText lays out as
' two aligned columns and GetToolTip turns back into plain text.
Imports System.Windows.Forms.ListBox
Imports Northwoods.Go
Imports Northwoods.Go.Layout
Imports System.Drawing
Imports System.Drawing.Drawing2D

''' <summary>
''' The same class serves two display modes, chosen once by the constructor flag and checked again
''' in Paint, GetToolTip, OnSingleClick and GetCursorName.
''' </summary>
Friend Class DiagramTreeNodeDetailItem
    Inherits GoText
    ''' <summary>
    ''' Supplies the TreeNodeType that picks the SetDetails branch and the Key used to index the
    ''' model objects; it also supplies the type name shown in link mode.
    ''' </summary>
    Friend Property ParentDiagramTreeNode As DiagramTreeNode
    ''' <summary>
    ''' True for a link label (link text, hand cursor, click-to-select), false for a detail panel
    ''' (label/value rows on a white box).
    ''' </summary>
    Friend Property IsParentConnection As Boolean
    ''' <summary>
    ''' Each entry is one painted row. Text before the first "&lt;:&gt;" is the label and text after
    ''' it is the value; an entry starting with "&lt;:&gt;" has an empty label and lands in the
    ''' value column. SetDetails only fills this when it is empty, so the list must be cleared
    ''' before a refresh.
    ''' </summary>
    Friend Property DetailStrings As List(Of String) = New List(Of String)

    ''' <summary>
    ''' Set by SetDetails to the measured height of all rows plus 8, with a floor of 24.
    ''' </summary>
    Friend Property DetailHeight As Single = 0
    Friend Property ParentConnectionNodeHeight As Single = 18
    ''' <summary>
    ''' Receives the GoView passed to the constructor through an implicit narrowing conversion, so a
    ''' view that is not a DiagramTreeView throws InvalidCastException at construction.
    ''' OnSingleClick reaches the document through it.
    ''' </summary>
    Private DiaTreeView As DiagramTreeView
    ''' <summary>
    ''' Width of the widest left-column text measured by DrawDetailText's first pass. It only grows
    ''' and is never reset, so the value column stays at the widest label ever drawn by this item.
    ''' </summary>
    Private hWidth As Single = 0


    ''' <summary>
    ''' Only stores the owner, the view and the mode; no rows exist until SetDetails is called.
    ''' </summary>
    Sub New(node As DiagramTreeNode, Vw As GoView, bIsParentConnection As Boolean)
        MyBase.New()
        ParentDiagramTreeNode = node
        DiaTreeView = Vw
        IsParentConnection = bIsParentConnection
    End Sub

    ''' <summary>
    ''' Maps the four location values to display words, with NA giving an empty string; any other
    ''' value leaves the result at its default of Nothing.
    ''' </summary>
    Private Function GetParamLocationText(ByRef ParamLocation As GlobalMod.ParamLocationEnum) As String
        Select Case ParamLocation
            Case GlobalMod.ParamLocationEnum.NA
                GetParamLocationText = ""
            Case GlobalMod.ParamLocationEnum.Inlet
                GetParamLocationText = "Inlet"
            Case GlobalMod.ParamLocationEnum.Outlet
                GetParamLocationText = "Outlet"
            Case GlobalMod.ParamLocationEnum.Overall
                GetParamLocationText = "Overall"
        End Select
        GetParamLocationText = GetParamLocationText
    End Function

    ''' <summary>
    ''' Image indices passed as both the image and the selected-image index when FillSummaryTree
    ''' adds nodes. Material, size and type levels each have three variants, and the remaining
    ''' values mark roots, cost items, junction levels and pump configs.
    ''' </summary>
    Private Enum costdbimageEnum
        costdbimageMaster = 0
        costdbimageMaterialRENVEVIA = 1
        costdbimageMaterialNetwork = 2
        costdbimageMaterialUser = 3
        costdbimageSizeRENVEVIA = 4
        costdbimageSizeNetwork = 5
        costdbimageSizeUser = 6
        costdbimageTypeRENVEVIA = 7
        costdbimageTypeNetwork = 8
        costdbimageTypeUser = 9
        costdbimageCostItem = 10
        costdbimagePipeCost = 11
        costdbimageJctCost = 12
        costdbimageAddLossCost = 13
        costdbimageFlangeCost = 14
        costdbimageJunction = 15
        costdbimageAddLoss = 16
        costdbimageFlange = 17
        costdbimageJunctionType = 18
        costdbimageAddLossType = 19
        costdbimageFlangeType = 20
        costdbimagePump = 21
    End Enum

    ''' <summary>
    ''' Builds rows only when DetailStrings is empty, so repeated calls are cheap and keep the first
    ''' result. An exception from any branch is caught and its message becomes a row, and the
    ''' Finally block still measures the height. For example, if a single row measures 13 pixels
    ''' high, 13 + 8 = 21 is raised to the 24 minimum.
    ''' </summary>
    Public Sub SetDetails()

        If DetailStrings.Count = 0 Then
            'is default
            Try
                ' VB Case blocks do not fall through, so the node types listed with empty bodies
                ' add no rows and leave DetailStrings empty.
                Select Case ParentDiagramTreeNode.TreeNodeType
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeNone
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootSizeCostAssign
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootCandidateSets
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootDesignRequirements
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootAssignedCostDatabases
                    ' Only the general-info root runs this block; the root types listed just above
                    ' it get no rows.
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootGeneralInfo

                        ' An off-screen ListBox collects the rows from the two Disp methods. Each
                        ' call has its own Try so that a failure in the option summary does not
                        ' stop the cost summary.
                        Dim list = New ListBox
                        Try
                            DispGenOptInfo(list)
                        Catch ex As Exception

                        End Try
                        Try
                            DispGenCostInfo(list)
                        Catch ex As Exception

                        End Try

                        ' Blank spacer items added by the Disp methods are skipped. Each "="
                        ' becomes the "<:>" marker, so "Sizing Type = X" becomes label "Sizing
                        ' Type " and value " X".
                        For Each para In list.Items
                            If CStr(para).Trim = "" Then
                                'skip
                            Else
                                DetailStrings.Add(CStr(para).Replace("=", "<:>"))
                            End If
                        Next

                        Select Case OptimizationData.ObjectiveCategory
                            Case optobjCategoryEnum.optobjCatEngineering

                            Case optobjCategoryEnum.optobjCatMonetary
                            Case optobjCategoryEnum.optobjCatNonMonetary
                        End Select

                        Select Case OptimizationData.OptimizeLevel
                            Case 4

                            Case 3


                            Case 2


                            Case 1

                            Case 5

                            Case -1

                            Case 0

                        End Select

                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroup

                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroups


                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeCandidateSet
                        ' CInt on a non-numeric Key throws, and the outer Catch turns that into a
                        ' single row holding the exception message.
                        Dim paraString As String = GetCandidateSetDetails(CInt(ParentDiagramTreeNode.Key))
                        If paraString.Trim <> "" Then
                            ' Splitting on CRLF with RemoveEmptyEntries gives one row per line of
                            ' the candidate-set text and drops the trailing empty piece.
                            For Each para In paraString.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                                DetailStrings.Add(para)
                            Next
                        End If

                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeCandidateSets


                    ' The plural design-requirement groups share empty Case bodies and add
                    ' nothing; only the single-pipe type runs this lookup.
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPipes
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPumps
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsControlValves
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsGeneralJunctions
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPipe
                        ' The constraint set is found by the node's Key, and its text is split
                        ' into rows on CRLF. The pump, control-valve and junction branches below
                        ' follow the same pattern with their own constraint collections.
                        Dim setIndex As Integer = PipeConstraints.GetConstraintSetIndex(ParentDiagramTreeNode.Key)
                        Dim paraString As String = PipeConstraints.ConstraintSet(setIndex).ToString(1, True)
                        If paraString.Trim <> "" Then
                            For Each para In paraString.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                                DetailStrings.Add(para)
                            Next
                        End If

                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPump
                        ' If GetConstraintSetIndex returns an index that the ConstraintSet indexer
                        ' rejects, the exception is caught by the outer Catch and its message
                        ' becomes the row.
                        Dim setIndex As Integer = PumpConstraints.GetConstraintSetIndex(ParentDiagramTreeNode.Key)
                        Dim paraString As String = PumpConstraints.ConstraintSet(setIndex).ToString(1, True)
                        If paraString.Trim <> "" Then
                            For Each para In paraString.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                                DetailStrings.Add(para)
                            Next
                        End If
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsControlValve
                        Dim setIndex As Integer = CVConstraints.GetConstraintSetIndex(ParentDiagramTreeNode.Key)
                        Dim paraString As String = CVConstraints.ConstraintSet(setIndex).ToString(1, True)
                        If paraString.Trim <> "" Then
                            For Each para In paraString.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                                DetailStrings.Add(para)
                            Next
                        End If
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsGeneralJunction
                        Dim setIndex As Integer = JctConstraints.GetConstraintSetIndex(ParentDiagramTreeNode.Key)
                        Dim paraString As String = JctConstraints.ConstraintSet(setIndex).ToString(1, True)
                        If paraString.Trim <> "" Then
                            For Each para In paraString.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                                DetailStrings.Add(para)
                            Next
                        End If
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypePipe
                        ' A non-numeric Key skips the lookup and shows the single row "Invalid
                        ' Key" instead of throwing.
                        If IsNumeric(ParentDiagramTreeNode.Key) Then
                            ' The string Key indexes PipeObj through an implicit conversion.
                            Dim paralist As String() = PipeObj(ParentDiagramTreeNode.Key).FillPopUp(GlobalMod.PopUpConstants.popupSelectData)

                            ' Nothing entries are skipped, and the "Name:" row is left out.
                            For para As Integer = 0 To paralist.Length - 1
                                If paralist(para) Is Nothing Then
                                ElseIf paralist(para).StartsWith("Name:") Then
                                    Continue For
                                Else
                                    ' Both ":" and "=" become the marker, so either separator
                                    ' splits label from value. A row containing both ends up with
                                    ' two markers, and DrawDetailText splits at the first one.
                                    paralist(para) = paralist(para).Replace(":", "<:>").Replace("=", "<:>")
                                    DetailStrings.Add(paralist(para))

                                    ' The replacement does not touch the leading "Fittings" text,
                                    ' so this test still matches. The Fittings row is kept, and
                                    ' every row after it is dropped.
                                    If paralist(para).StartsWith("Fittings") Then
                                        Exit For
                                    End If
                                End If
                            Next
                        Else
                            DetailStrings.Add("Invalid Key")
                        End If


                    ' The three junction kinds share one branch and read their rows from JctObj
                    ' with popup mode 0.
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypePump, DiagramTreeNodeTypeEnum.TreeNodeTypeControlValve, DiagramTreeNodeTypeEnum.TreeNodeTypeGeneralJunction
                        If IsNumeric(ParentDiagramTreeNode.Key) Then
                            Dim paralist As String() = JctObj(ParentDiagramTreeNode.Key).FillPopUp(0)
                            For para As Integer = 0 To paralist.Length - 1
                                If paralist(para) Is Nothing Then
                                ElseIf paralist(para).StartsWith("Name") Then
                                    Continue For
                                Else
                                    paralist(para) = paralist(para).Replace(":", "<:>").Replace("=", "<:>")
                                    DetailStrings.Add(paralist(para))
                                End If

                            Next
                        Else
                            DetailStrings.Add("Invalid Key")
                        End If

                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabases
                        ' The file name is added without a marker, so DrawDetailText draws it
                        ' whole in the label column with no value.
                        DetailStrings.Add(DatabaseObj(ParentDiagramTreeNode.Key).FileName)
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabase
                        ' Gives the label "Database" and the Key as the value.
                        DetailStrings.Add("Database<:> " & ParentDiagramTreeNode.Key)

                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabaseJunctionCosts
                        ' Each cost-database branch builds an off-screen TreeView and flattens it
                        ' into rows. Cost-item text inside those nodes uses "=" but is not
                        ' converted to the marker, so those rows draw whole in the label column
                        ' with their indentation.
                        Dim trvw As TreeView = New TreeView
                        FillSummaryTree(JctCostDatabase, trvw)
                        DetailStrings.AddRange(TreeviewToString(trvw))
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabasePipeCosts
                        Dim trvw As TreeView = New TreeView
                        FillSummaryTree(PipeCostDatabase, trvw)
                        DetailStrings.AddRange(TreeviewToString(trvw))
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabaseFittingLossCosts
                        Dim trvw As TreeView = New TreeView
                        FillSummaryTree(AddLossCostDatabase, trvw)
                        DetailStrings.AddRange(TreeviewToString(trvw))
                    Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabaseEnergyCosts
                        Dim trvw As TreeView = New TreeView
                        FillSummaryTree(EnergyCostDatabase, trvw)
                        DetailStrings.AddRange(TreeviewToString(trvw))
                End Select

            Catch ex As Exception
                ' The message becomes a visible row, so a failed lookup shows up in the panel
                ' instead of leaving it blank.
                DetailStrings.Add(ex.Message)
            Finally
                ' Measures all rows joined by CRLF in the item's font, which gives the multi-line
                ' height used for DetailHeight.
                Dim sizeF As SizeF = TextRenderer.MeasureText(String.Join(vbCrLf, DetailStrings), Font)
                DetailHeight = sizeF.Height + 8

                If DetailHeight < 24 Then
                    DetailHeight = 24
                End If
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Appends localized "label = value" lines to the list; SetDetails depends on the " = " form to
    ''' split labels from values. If the list is an AFTListBox its DataSource is cleared first,
    ''' because WinForms rejects Items.Add while a DataSource is set.
    ''' </summary>
    Public Sub DispGenOptInfo(ByRef List1 As ListBox)
        If TypeOf List1 Is AFTListBox Then
            List1.DataSource = Nothing
        End If
        Dim summaryStr As String
        Dim costIndex As Integer
        Dim lblstring As String
        ' The branches are exclusive. The first access mode shows only the design-variable count,
        ' and the sizing summary below needs APS or ANS to be enabled.
        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            List1.Items.Add("")
            List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Number of Design Variables", "", "", "", "") & " = " & ToSTR(GetNumDesignVariables()))

        ElseIf APSEnabled Or ANSEnabled Then
            List1.Items.Add("")
            List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Sizing Type", "", "", "", "") & " = " & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, GetOptimizationLevelText(OptimizationData.OptimizeLevel), "", "", "", ""))
            ' Method, objective and cost settings are shown only for optimization levels 4 and
            ' above; lower levels stop after the sizing type.
            If OptimizationData.OptimizeLevel >= 4 Then
                List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Sizing Method", "", "", "", "") & " = " & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, GetOptimizationMethodText(OptimizationData.Method, False), "", "", "", ""))
                lblstring = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Objective", "", "", "", "") & " = "
                ' A MinMaxFlag of 0 means minimize and any other value means maximize. The
                ' objective category name is appended after that word.
                If OptimizationData.MinMaxFlag = 0 Then
                    lblstring = lblstring & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Minimize", "", "", "", "")
                Else
                    lblstring = lblstring & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Maximize", "", "", "", "")
                End If
                summaryStr = GetObjectiveCategoryName(OptimizationData.ObjectiveCategory)
                lblstring = lblstring & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, summaryStr, "", "", "", "")
                List1.Items.Add(lblstring)

                ' The cost types are numbered from 1, so a count of 0 adds no bullets. Each bullet
                ' starts with "<:>", which gives it an empty label: DrawDetailText draws it in the
                ' value column and GetToolTip strips the marker.
                For costIndex = 1 To OptimizationData.NumObjectiveCostTypes
                    List1.Items.Add("<:>     • " & LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, GetObjectiveCostTypeName(OptimizationData.ObjectiveCostType(costIndex), False), "", "", "", ""))
                Next
                ' System life is shown only when its units exist and the value is positive. Both
                ' operands of And are always evaluated.
                If UnitsExist(CostSettings.SystemLifeUnits) And CostSettings.SystemLife > 0 Then
                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "System Life", "", "", "", "") & " = " &
                             ToSTR(CostSettings.SystemLife) & " " & CostSettings.SystemLifeUnits)
                End If
                ' The interest rate and, below, the inflation rate are shown only when greater
                ' than zero; each is followed by the period text from CostSettings.
                If CostSettings.InterestRate > 0 Then
                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Interest Rate", "", "", "", "") & " = " & ToSTR(CostSettings.InterestRate) & " " &
                         LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "percent per", "", "", "", "") & " " & CostSettings.RatePerPeriod)
                End If
                If CostSettings.InflationRate > 0 Then
                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Inflation Rate", "", "", "", "") & " = " & ToSTR(CostSettings.InflationRate) & " " &
                     LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "percent per", "", "", "", "") & " " & CostSettings.RatePerPeriod)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when CostOrSizingLevel reports no level. The same AFTListBox DataSource reset
    ''' as in DispGenOptInfo applies before items are added.
    ''' </summary>
    Public Sub DispGenCostInfo(ByRef List1 As ListBox)
        If TypeOf List1 Is AFTListBox Then
            List1.DataSource = Nothing
        End If

        Dim listIndex As Integer
        Dim DBDesc As String
        Dim DBFile() As String
        Dim DBRec() As String
        Dim DBIndex() As Integer
        Dim IsThere As Boolean
        Dim DBCount As Integer
        Dim PipeIndex As Integer
        Dim JctIndex As Integer
        Dim IntIndex As Integer

        If CostOrSizingLevel() = optlevelEnum.optlevelNone Then
            Exit Sub
        End If
        ' The fixed energy cost line appears only when EnergyCostSource is 1 and shows value,
        ' units and the per-unit text.
        If CostSettings.EnergyCostSource = 1 Then
            List1.Items.Add("")
            List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Fixed Energy Cost", "", "", "", "") & " = " & ToSTR(CostSettings.EnergyCostValue) & " " & CostSettings.EnergyCostUnits & " " &
                           LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "per", "", "", "", "") & " " & CostSettings.EnergyCostPerUnits)
        End If
        ' Collects distinct cost database descriptions from unique pipes and then junctions into
        ' three parallel arrays used from index 1. Index 0 stays unused, and each array grows by
        ' one with ReDim Preserve when a new description is found.
        If ShowFullCostInfo() Then
            DBCount = 0
            For PipeIndex = 1 To UniquePipeSet.NumUniquePipes
                With UniquePipeSet.UniquePipe(PipeIndex)
                    For listIndex = 1 To .NumCostItems
                        DBDesc = .CostItem(listIndex).CostDBDesc
                        IsThere = False
                        ' A linear scan for duplicates. While DBCount is 0 the loop body never
                        ' runs, so the not-yet-allocated DBFile is never read. For example, pipe
                        ' items with descriptions A, B, A leave DBCount at 2.
                        For intIndex = 1 To DBCount
                            If DBFile(intIndex) = DBDesc Then
                                IsThere = True
                                Exit For
                            End If
                        Next
                        If Not IsThere Then
                            DBCount = DBCount + 1
                            ReDim Preserve DBFile(DBCount)
                            ReDim Preserve DBRec(DBCount)
                            ReDim Preserve DBIndex(DBCount)
                            DBFile(DBCount) = DBDesc
                            DBRec(DBCount) = .CostItem(listIndex).CostFileName
                            DBIndex(DBCount) = .CostItem(listIndex).CostDBIndex
                        End If
                    Next
                End With
            Next

            For JctIndex = 1 To MaxJctIndex
                With JctObj(JctIndex)
                    For listIndex = 1 To .NumCostItems
                        DBDesc = .CostItem(listIndex).CostDBDesc
                        ' Junction items described as "Fixed Energy Cost" count as already present
                        ' and are never added to the arrays.
                        If DBDesc = "Fixed Energy Cost" Then
                            IsThere = True
                        Else
                            IsThere = False
                            For intIndex = 1 To DBCount
                                If DBFile(intIndex) = DBDesc Then
                                    IsThere = True
                                    Exit For
                                End If
                            Next
                        End If
                        If Not IsThere Then
                            DBCount = DBCount + 1
                            ReDim Preserve DBFile(DBCount)
                            ReDim Preserve DBRec(DBCount)
                            ReDim Preserve DBIndex(DBCount)
                            DBFile(DBCount) = DBDesc
                            DBRec(DBCount) = .CostItem(listIndex).CostFileName
                            DBIndex(DBCount) = .CostItem(listIndex).CostDBIndex
                        End If
                    Next listIndex
                End With 'JctObj(JctIndex)
            Next JctIndex


        End If


    End Sub

    ''' <summary>
    ''' Builds CRLF-separated rows for one pipe size range, which SetDetails splits apart again. The
    ''' first row is "Material&lt;:&gt; name", with " (Continuous)" appended when DiameterVariation
    ''' is 1.
    ''' </summary>
    Public Function GetCandidateSetDetails(ByVal setindex As Integer) As String
        Dim Temps As String
        Dim displayhdr As Boolean
        Dim intIndex As Integer

        Temps = ""
        Temps = Temps & "Material<:> " & PipeSizeRange(setindex).Material
        Select Case PipeSizeRange(setindex).DiameterVariation
            Case 0
                Temps = Temps & vbCrLf
            Case 1
                Temps = Temps & " (Continuous)" & vbCrLf

        End Select
        ' The header flag puts "Sizes in Set" only on the first size row; later rows start with
        ' "<:>", so they sit under it in the value column. Sizes A/X and B/Y give "Sizes in
        ' Set<:>A, X" then "<:>B, Y". A range with no sizes yields only the material row.
        displayhdr = True
        For intIndex = 1 To PipeSizeRange(setindex).NumDiscreteSizes
            If displayhdr = True Then
                Temps = Temps & "Sizes in Set"
                displayhdr = False
                Temps = Temps & "<:>" & PipeSizeRange(setindex).DiscreteSizeList(intIndex).MSize & ", " &
                                PipeSizeRange(setindex).DiscreteSizeList(intIndex).MType & vbCrLf
            Else
                Temps = Temps & "<:>" & PipeSizeRange(setindex).DiscreteSizeList(intIndex).MSize & ", " &
                                    PipeSizeRange(setindex).DiscreteSizeList(intIndex).MType & vbCrLf
            End If
        Next
        GetCandidateSetDetails = Temps
    End Function


    ''' <summary>
    ''' Returns the node's text indented by four spaces per Level, followed by each direct child
    ''' indented the same way, with each piece ended by character 21. Grandchildren are not visited.
    ''' For example, a Level 1 node gets 4 spaces and its children get 8.
    ''' </summary>
    Public Function TreeViewnodetostring(ByVal tvn As TreeNode) As String

        TreeViewnodetostring = ""
        TreeViewnodetostring = (New String(" "c, tvn.Level * 4)) & tvn.Text & Convert.ToChar(21)

        For Each child As System.Windows.Forms.TreeNode In tvn.Nodes
            TreeViewnodetostring = TreeViewnodetostring & (New String(" "c, child.Level * 4)) & child.Text & Convert.ToChar(21)
        Next
        ' The trailing CRLF ends up at the start of the next piece after TreeviewToString splits
        ' on character 21, or is removed by Trim at the very end.
        TreeViewnodetostring = TreeViewnodetostring & vbCrLf
    End Function

    ''' <summary>
    ''' Root texts go in unindented and each child subtree is added through TreeViewnodetostring.
    ''' Only depths 0 to 2 appear, so for the pipe tree (root, material, size, type, cost) the type
    ''' and cost-item levels are not in the result.
    ''' </summary>
    Public Function TreeviewToString(ByVal tvw As TreeView) As String()

        Dim TreeViewstr As String = ""

        For Each nodecurnt As System.Windows.Forms.TreeNode In tvw.Nodes
            TreeViewstr = TreeViewstr & nodecurnt.Text & Convert.ToChar(21)
            For Each child2 As System.Windows.Forms.TreeNode In nodecurnt.Nodes
                TreeViewstr = TreeViewstr & TreeViewnodetostring(child2)
            Next
        Next
        ' Character 21 is the piece delimiter. RemoveEmptyEntries drops empty pieces, and each
        ' remaining piece becomes one detail row.
        Return TreeViewstr.Trim.ToString.Split(New Char() {Convert.ToChar(21)}, StringSplitOptions.RemoveEmptyEntries)
    End Function
    ''' <summary>
    ''' Rebuilds the tree from scratch in three passes over the cost groups: RefersToType 2 for
    ''' pipes, 1 for junctions and 5 for fittings and losses. The control is hidden and the wait
    ''' cursor shown while it is built. The return value is always vbNullString.
    ''' </summary>
    Public Function FillSummaryTree(ByVal CostDB As CCostManager, ByVal tvw_summary As TreeView) As String

        Dim g As Integer
        tvw_summary.Nodes.Clear()
        Cursor.Current = Cursors.WaitCursor
        tvw_summary.Visible = False
        Dim intCostGroup As Integer
        Dim strPipeCostName, strPipeCostNode, strPipeMatName, strPipeMatNode As String
        Dim strPipeSizeName, strPipeSizeNode, strPipeTypeName, strPipeTypeNode As String
        Dim nodePipeMat As TreeNode, nodePipeSize As TreeNode
        Dim nodePipeType As TreeNode, nodePipeCosts As TreeNode
        Dim j As Integer
        Dim nodeAddLossType As TreeNode, nodeAddLoss As TreeNode
        Dim strAddLossCatName As String
        Dim strAddLossCatNode As String
        Dim strAddLossNode As String
        Dim strAddLossName, strAddLossCostName, strAddLossCostNode As String
        Dim strJctCostName, strJctCostNode As String, strJctCatName As String
        Dim strJctCatNode As String
        Dim nodeJctType As TreeNode, nodeJct As TreeNode
        Dim strJctConfigName As String
        Dim nodeJctConfig As TreeNode, strPumpConfig As String
        Dim strJctName, strJctNode As String
        Dim bFoundFirstCosts As Boolean
        Dim intAddLossID As Integer
        Dim itemCostNode As TreeNode
        ' Each pass resets this flag, so its root node is created only when the first matching
        ' group appears, and a database with no groups of that kind gets no root.
        bFoundFirstCosts = False
        With CostDB
            For intCostGroup = 1 To .NumberOfCostGroups
                With .CostGroup(intCostGroup)
                    If .RefersToType = 2 Then
                        If Not bFoundFirstCosts Then
                            bFoundFirstCosts = True
                            nodePipeCosts = tvw_summary.Nodes.Add("PipeCosts", "Pipe Costs", costdbimageEnum.costdbimagePipeCost, costdbimageEnum.costdbimagePipeCost)
                        End If
                        ' Node keys are built along the path: "m"+material, then "-s"+size,
                        ' "-t"+type and "-c"+item number. Groups A,B,C and A,B,D share the "mA"
                        ' and "mA-sB" nodes and get separate type nodes. Looking up each key first
                        ' keeps existing nodes from being added twice.
                        strPipeMatName = GetFieldFromReference(1, .RefersToName, sepTypeEnum.SepTypeComma)
                        strPipeMatNode = "m" & strPipeMatName
                        If FindTreeNodeByNameKey(tvw_summary, strPipeMatNode) Is Nothing Then
                            Select Case g
                                Case 1
                                    nodePipeMat = AddNodeToTreeView(tvw_summary, "PipeCosts", strPipeMatNode,
                                        strPipeMatName, costdbimageEnum.costdbimageMaterialRENVEVIA, Nothing)
                                Case 2
                                    nodePipeMat = AddNodeToTreeView(tvw_summary, "PipeCosts", strPipeMatNode,
                                        strPipeMatName, costdbimageEnum.costdbimageMaterialUser, Nothing)
                                Case Else
                                    nodePipeMat = AddNodeToTreeView(tvw_summary, "PipeCosts", strPipeMatNode,
                                        strPipeMatName, costdbimageEnum.costdbimageMaterialNetwork, Nothing)
                            End Select
                        End If
                        strPipeSizeName = GetFieldFromReference(2, .RefersToName, sepTypeEnum.SepTypeComma)
                        strPipeSizeNode = strPipeMatNode & "-s" & strPipeSizeName
                        If FindTreeNodeByNameKey(tvw_summary, strPipeSizeNode) Is Nothing Then
                            Select Case g
                                Case 1
                                    nodePipeSize = AddNodeToTreeView(tvw_summary, strPipeMatNode, strPipeSizeNode,
                                        strPipeSizeName, costdbimageEnum.costdbimageSizeRENVEVIA, Nothing)
                                Case 2
                                    nodePipeSize = AddNodeToTreeView(tvw_summary, strPipeMatNode, strPipeSizeNode,
                                        strPipeSizeName, costdbimageEnum.costdbimageSizeUser, Nothing)
                                Case Else
                                    nodePipeSize = AddNodeToTreeView(tvw_summary, strPipeMatNode, strPipeSizeNode,
                                        strPipeSizeName, costdbimageEnum.costdbimageSizeNetwork, Nothing)
                            End Select
                        End If
                        strPipeTypeName = GetFieldFromReference(3, .RefersToName, sepTypeEnum.SepTypeComma)
                        strPipeTypeNode = strPipeSizeNode & "-t" & strPipeTypeName
                        If FindTreeNodeByNameKey(tvw_summary, strPipeTypeNode) Is Nothing Then
                            Select Case g
                                Case 1
                                    nodePipeType = AddNodeToTreeView(tvw_summary, strPipeSizeNode, strPipeTypeNode,
                                        strPipeTypeName, costdbimageEnum.costdbimageTypeRENVEVIA, Nothing)
                                Case 2
                                    nodePipeType = AddNodeToTreeView(tvw_summary, strPipeSizeNode, strPipeTypeNode,
                                        strPipeTypeName, costdbimageEnum.costdbimageTypeUser, Nothing)
                                Case Else
                                    nodePipeType = AddNodeToTreeView(tvw_summary, strPipeSizeNode, strPipeTypeNode,
                                        strPipeTypeName, costdbimageEnum.costdbimageTypeNetwork, Nothing)
                            End Select
                        End If
                        ' The cost item key uses the item's position within the group, so the keys
                        ' stay unique under the type node.
                        For j = 1 To .NumberOfCostItems
                            With .CostItem(j)
                                ' Item text is the cost type name, optionally followed by the item
                                ' name in parentheses, then "= ". For example, type T with name N,
                                ' value 5 and units U gives "T (N)= 5 per U".
                                If EmptyString(.Name) Then
                                    strPipeCostName = GetObjectiveCostTypeNameFromID(.CostID, False) & "= "
                                Else
                                    strPipeCostName = GetObjectiveCostTypeNameFromID(.CostID, False) & " (" & .Name.Trim & ")= "
                                End If
                                ' Material and installation costs depend on one unit. Every other
                                ' cost type shows two units and, if present, its time table.
                                Select Case GetObjectiveCostTypeFromID(.CostID)
                                    Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation
                                        strPipeCostName = strPipeCostName & ToSTR(.CostValue) & " per " & .DependentUnits
                                    Case Else
                                        strPipeCostName = strPipeCostName & ToSTR(.CostValue) & " per " & .DependentUnits & " per " & .Dependent2Units

                                        If Not EmptyString(.TimeScaleTable) Then
                                            strPipeCostName = strPipeCostName & " (Time table: " & .TimeScaleTable & ")"
                                        End If
                                End Select
                            End With
                            strPipeCostNode = strPipeTypeNode & "-c" & ToSTR(j)
                            itemCostNode = AddNodeToTreeView(tvw_summary, strPipeTypeNode, strPipeCostNode, strPipeCostName,
                                costdbimageEnum.costdbimageCostItem, Nothing)
                        Next j
                    End If
                End With
            Next intCostGroup
        End With
        bFoundFirstCosts = False
        With CostDB
            For intCostGroup = 1 To .NumberOfCostGroups
                With .CostGroup(intCostGroup)
                    If .RefersToType = 1 Then
                        If Not bFoundFirstCosts Then
                            bFoundFirstCosts = True
                            ' Junction groups hang under a per-category node keyed "j"+category
                            ' text, and then under a name node keyed by field 2 of RefersToName.
                            nodePipeCosts = tvw_summary.Nodes.Add("JctCosts", "Junction Costs", costdbimageEnum.costdbimageJctCost, costdbimageEnum.costdbimageJctCost)
                        End If
                        strJctCatName = JunctionTypeText(.JctType)
                        strJctCatNode = "j" & strJctCatName
                        If FindTreeNodeByNameKey(tvw_summary, strJctCatNode) Is Nothing Then
                            nodeJctType = AddNodeToTreeView(tvw_summary, "JctCosts", strJctCatNode,
                               strJctCatName, costdbimageEnum.costdbimageJunctionType, Nothing)
                        End If
                        ' For junction type 17 the name is passed through SplitPumpConfigRefersTo.
                        ' When a pump config string comes back, an extra "-cfg" level is added and
                        ' the cost items attach under it instead of under the name node.
                        If .JctType = 17 Then
                            strJctConfigName = GetFieldFromReference(2, .RefersToName, sepTypeEnum.SepTypeComma)
                            JUNCTION.SplitPumpConfigRefersTo(strJctConfigName, strPumpConfig)
                            strJctName = strJctCatNode & "-n" & strJctConfigName
                            If FindTreeNodeByNameKey(tvw_summary, strJctName) Is Nothing Then
                                nodeJct = AddNodeToTreeView(tvw_summary, strJctCatNode, strJctName, strJctConfigName, costdbimageEnum.costdbimageJunction, Nothing)
                            End If
                            strJctNode = strJctName
                            If Not String.IsNullOrEmpty(strPumpConfig) Then
                                strJctNode = strJctName & "-cfg" & strPumpConfig
                                If FindTreeNodeByNameKey(tvw_summary, strJctNode) Is Nothing Then
                                    nodeJctConfig = AddNodeToTreeView(tvw_summary, strJctName, strJctNode, strPumpConfig, costdbimageEnum.costdbimagePump, Nothing)
                                End If
                            End If

                        Else
                            strJctConfigName = GetFieldFromReference(2, .RefersToName, sepTypeEnum.SepTypeComma)
                            strJctName = strJctCatNode & "-n" & strJctConfigName
                            If FindTreeNodeByNameKey(tvw_summary, strJctName) Is Nothing Then
                                nodeJct = AddNodeToTreeView(tvw_summary, strJctCatNode, strJctName, strJctConfigName, costdbimageEnum.costdbimageJunction, Nothing)
                            End If
                            strJctNode = strJctName
                        End If

                        For j = 1 To .NumberOfCostItems
                            With .CostItem(j)
                                If EmptyString(.Name) Then
                                    strJctCostName = GetObjectiveCostTypeNameFromID(.CostID, False) & "= "
                                Else
                                    strJctCostName = GetObjectiveCostTypeNameFromID(.CostID, False) & " (" & .Name.Trim & ")= "
                                End If
                                ' Only material, installation and maintenance costs get value text
                                ' here; other cost types keep just the "name= " prefix.
                                Select Case GetObjectiveCostTypeFromID(.CostID)
                                    Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation,
                    optobjCostTypeEnum.optobjCostTypeMaintenance
                                        ' TableUsage 2 shows the value as a multiplier of a cost
                                        ' table. Otherwise the value is per item or per unit, with
                                        ' a multiplier table noted when TableUsage is 1 and a
                                        ' table name is set. Any time table is appended in both
                                        ' cases.
                                        If .TableUsage = 2 Then
                                            strJctCostName = strJctCostName & "Multiplier: " & ToSTR(.CostValue)
                                            strJctCostName = strJctCostName & " (Cost table: " & .SizeScaleTable & ")"
                                        Else
                                            If GetCostPerFromID(.CostID) = costperEnum.costperItem Then
                                                strJctCostName = strJctCostName & ToSTR(.CostValue) & " per item"
                                            Else
                                                strJctCostName = strJctCostName & ToSTR(.CostValue) & " per " & .DependentUnits
                                            End If
                                            If .TableUsage = 1 And Not EmptyString(.SizeScaleTable) Then
                                                strJctCostName = strJctCostName & " (Multiplier table: " & .SizeScaleTable & ")"
                                            End If
                                        End If
                                        If Not EmptyString(.TimeScaleTable) Then
                                            strJctCostName = strJctCostName & " (Time table: " & .TimeScaleTable & ")"
                                        End If
                                End Select
                            End With
                            strJctCostNode = strJctNode & "-c" & ToSTR(j)
                            itemCostNode = AddNodeToTreeView(tvw_summary, strJctNode, strJctCostNode, strJctCostName, costdbimageEnum.costdbimageCostItem, Nothing)
                        Next j
                    End If
                End With
            Next intCostGroup
        End With
        bFoundFirstCosts = False
        With CostDB
            For intCostGroup = 1 To .NumberOfCostGroups
                With .CostGroup(intCostGroup)
                    If .RefersToType = 5 Then
                        If Not bFoundFirstCosts Then
                            bFoundFirstCosts = True
                            nodePipeCosts = tvw_summary.Nodes.Add("AddLossCosts", "Fittings/Losses Costs", costdbimageEnum.costdbimageAddLossCost, costdbimageEnum.costdbimageAddLossCost)
                        End If
                        ' The group's RefersToName is converted to an id and looked up; a result
                        ' of 0 or less skips the whole group, cost items included.
                        intAddLossID = COMPDATA.AddLossMgr.GetAddLossIndex(CInteger(.RefersToName, False))
                        If intAddLossID > 0 Then
                            strAddLossCatName = COMPDATA.AddLossMgr.GetAddLossCatText(COMPDATA.AddLossMgr.AddLossItem(intAddLossID).Category, 0)
                            strAddLossCatNode = "alt" & strAddLossCatName
                            If FindTreeNodeByNameKey(tvw_summary, strAddLossCatNode) Is Nothing Then
                                nodeAddLossType = AddNodeToTreeView(tvw_summary, "AddLossCosts", strAddLossCatNode,
                   strAddLossCatName, costdbimageEnum.costdbimageAddLossType, Nothing)
                            End If
                            strAddLossName = COMPDATA.AddLossMgr.AddLossItem(intAddLossID).GetDisplayName(2, True)
                            strAddLossNode = strAddLossCatNode & "-n" & strAddLossName
                            If FindTreeNodeByNameKey(tvw_summary, strAddLossNode) Is Nothing Then
                                nodeAddLoss = AddNodeToTreeView(tvw_summary, strAddLossCatNode, strAddLossNode,
                                    strAddLossName, costdbimageEnum.costdbimageAddLoss, Nothing)

                            End If
                            For j = 1 To .NumberOfCostItems
                                With .CostItem(j)
                                    ' Fitting cost text always names the material, size and type
                                    ' in parentheses, and unlike the other passes it ends with "
                                    ' =".
                                    strAddLossCostName = GetObjectiveCostTypeNameFromID(.CostID, False) & " (" & .MaterialName & ", " & .MaterialSize & ", " & .MaterialType & ") ="

                                    Select Case GetObjectiveCostTypeFromID(.CostID)
                                        Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation,
                    optobjCostTypeEnum.optobjCostTypeMaintenance
                                            If .TableUsage = 2 Then
                                                strAddLossCostName = strAddLossCostName & "Multiplier: " & ToSTR(.CostValue)
                                                strAddLossCostName = strAddLossCostName & " (Cost table: " & .SizeScaleTable & ")"
                                            Else
                                                If GetCostPerFromID(.CostID) = costperEnum.costperItem Then
                                                    strAddLossCostName = strAddLossCostName & ToSTR(.CostValue) & " per item"
                                                Else
                                                    strAddLossCostName = strAddLossCostName & ToSTR(.CostValue) & " per " & .DependentUnits
                                                End If
                                                If .TableUsage = 1 And Not EmptyString(.SizeScaleTable) Then
                                                    strAddLossCostName = strAddLossCostName & " (Multiplier table: " & .SizeScaleTable & ")"
                                                End If
                                            End If
                                            If Not EmptyString(.TimeScaleTable) Then
                                                strAddLossCostName = strAddLossCostName & " (Time table: " & .TimeScaleTable & ")"
                                            End If
                                    End Select
                                End With
                                strAddLossCostNode = strAddLossNode & "-c" & ToSTR(j)
                                itemCostNode = AddNodeToTreeView(tvw_summary, strAddLossNode, strAddLossCostNode, strAddLossCostName,
                                    costdbimageEnum.costdbimageCostItem, Nothing)
                            Next j
                        End If
                    End If
                End With
            Next intCostGroup
        End With


        ' Restores the visibility and cursor changed at the start. nodePipeCosts only ever held
        ' the most recent root added.
        tvw_summary.Visible = True
        Cursor.Current = Cursors.Default
        nodePipeCosts = Nothing
        FillSummaryTree = vbNullString

    End Function
    ''' <summary>
    ''' In link mode the tooltip is the type name, ": " and Text. Otherwise it is one line per row:
    ''' continuation rows lose their leading marker, and every other marker becomes ":". So "Sizes
    ''' in Set&lt;:&gt;A, X" shows as "Sizes in Set:A, X" and "&lt;:&gt;B, Y" as "B, Y".
    ''' </summary>
    Public Overrides Function GetToolTip(ByVal view As GoView) As String


        If IsParentConnection = True Then
            GetToolTip = GetTreeNodeTypeEnumNameString(ParentDiagramTreeNode.TreeNodeType) & ": " & Text
        Else
            Dim temptext As String = ""
            For Each DStr In DetailStrings
                If DStr.StartsWith("<:>") Then
                    temptext = temptext & DStr.Replace("<:>", "") & vbCrLf
                Else
                    temptext = temptext & DStr.Replace("<:>", ":") & vbCrLf
                End If
            Next
            GetToolTip = temptext
        End If

        Return GetToolTip
    End Function


    ''' <summary>
    ''' Does not call the base Paint, so GoText's own text rendering is replaced. Detail mode paints
    ''' a white background, rows starting 4 pixels below Location.Y, and a silver rule along the
    ''' bottom edge.
    ''' </summary>
    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As GoView)
        g.SmoothingMode = SmoothingMode.HighQuality
        g.CompositingQuality = CompositingQuality.HighQuality

        If IsParentConnection = True Then
            DrawLinkText(g)
        Else
            g.FillRectangle(Brushes.White, Bounds)
            DrawDetailText(g, Location.Y + 4)
            g.DrawLine(Pens.Silver, Left, Top + Height, Left + Width, Top + Height)
        End If

    End Sub

    ''' <summary>
    ''' Draws the type name prefix in black at Left + 2. The node text follows in blue, with
    ''' anything from its last "(" onward removed, so "Pump 3 (x)" shows "Pump 3 ".
    ''' </summary>
    Public Sub DrawLinkText(ByRef g As System.Drawing.Graphics)
        ' draw text on the right side of the link
        Dim GoLink As String = GetTreeNodeTypeEnumNameString(ParentDiagramTreeNode.TreeNodeType) & ": "
        Dim strTreeNodeText As String = ""
        If Text.Contains("(") Then
            strTreeNodeText = Text.Substring(0, Text.LastIndexOf("("))
        Else
            strTreeNodeText = Text
        End If

        g.DrawString(GoLink, Font, Brushes.Black, Left + 2, Location.Y + 3)
        Dim sizeLeft As SizeF = TextRenderer.MeasureText(GoLink, Font)
        Dim sizeRight As SizeF = TextRenderer.MeasureText(strTreeNodeText, Font)
        ' The blue text gets the width left after the prefix, minus 4 pixels, and is cut with an
        ' ellipsis when it does not fit.
        sizeRight.Width = Width - sizeLeft.Width - 4
        Dim sf As StringFormat = New StringFormat()
        sf.Trimming = StringTrimming.EllipsisCharacter
        g.DrawString(strTreeNodeText, Font, Brushes.Blue, New RectangleF(Left + sizeLeft.Width, Location.Y + 3, sizeRight.Width, sizeRight.Height), sf)
    End Sub
    ''' <summary>
    ''' Draws in two passes over DetailStrings. The first draws each left-column text and records
    ''' the widest in hWidth. The second draws values starting hWidth to the right, so all values
    ''' line up even when labels differ in width.
    ''' </summary>
    Public Sub DrawDetailText(ByRef g As System.Drawing.Graphics, ByVal startY As Single)
        Dim strDetailString As String
        Dim sf As StringFormat
        Dim sizeLeft As SizeF
        Dim start_y As Single = startY
        Dim trimmed_sub_left As String
        Dim trimmed_sub_right As String
        For Each detailS In DetailStrings
            strDetailString = detailS
            If strDetailString Is Nothing Then
                Continue For
            End If
            If strDetailString.Trim = "" Then
                Continue For
            Else
                trimmed_sub_left = ""
                ' The label is the text before the first marker plus ": ". A row with an empty
                ' label gives just ":", which is replaced by a blank so nothing shows. Rows
                ' without a marker are drawn whole in the left column.
                If strDetailString.Contains("<:>") Then
                    trimmed_sub_left = strDetailString.Substring(0, strDetailString.IndexOf("<:>")) & ": "
                    If trimmed_sub_left.Trim = ":" Then trimmed_sub_left = " "
                Else
                    trimmed_sub_left = strDetailString
                End If
                sizeLeft = TextRenderer.MeasureText(trimmed_sub_left, Font)

                sf = New StringFormat()
                sf.Trimming = StringTrimming.EllipsisCharacter
                ' The left text may use nearly the full item width and is cut with an ellipsis.
                ' Each row advances by the measured height of its left text.
                g.DrawString(trimmed_sub_left, Font, Brushes.Black, New RectangleF(Left + 2, start_y, Width - 3, sizeLeft.Height), sf)
                start_y += sizeLeft.Height

                ' Rows without a marker count here too, so a long unlabelled row pushes the value
                ' column right. For example, labels measuring 60 and 80 set hWidth to 80, and the
                ' values start at Left + 82.
                If sizeLeft.Width > hWidth Then
                    hWidth = sizeLeft.Width
                End If
            End If
        Next

        ' The second pass restarts at the same Y and advances by the same left-text heights, so
        ' each value sits on its label's line.
        start_y = startY
        For Each detailS In DetailStrings
            strDetailString = detailS
            If strDetailString Is Nothing Then
                Continue For
            End If
            If strDetailString.Trim = "" Then
                Continue For
            Else
                trimmed_sub_left = ""
                If strDetailString.Contains("<:>") Then
                    trimmed_sub_left = strDetailString.Substring(0, strDetailString.IndexOf("<:>")) & ": "
                    If trimmed_sub_left.Trim = ":" Then trimmed_sub_left = " "
                Else
                    trimmed_sub_left = strDetailString
                End If

                trimmed_sub_right = ""
                If strDetailString.Contains("<:>") Then
                    ' The value is everything after the first marker, skipping its three
                    ' characters. Any later markers in the row stay in the value text as written.
                    trimmed_sub_right = strDetailString.Substring(strDetailString.IndexOf("<:>") + 3)
                End If
                sizeLeft = TextRenderer.MeasureText(trimmed_sub_left, Font)
                Dim sizeRight As SizeF = TextRenderer.MeasureText(trimmed_sub_right, Font)

                ' Values get the width to the right of the label column minus 4 pixels, with
                ' ellipsis trimming.
                sizeRight.Width = Width - hWidth - 4

                sf = New StringFormat()
                sf.Trimming = StringTrimming.EllipsisCharacter
                If trimmed_sub_right <> "" Then
                    g.DrawString(trimmed_sub_right, Font, Brushes.Black, New RectangleF(Left + 2 + hWidth, start_y, sizeRight.Width, sizeRight.Height), sf)
                End If
                start_y += sizeLeft.Height
                ' A light gray leader line runs from the end of the label to the value column, 3
                ' pixels above the next row's top, and only when both sides have text. For the
                ' widest label it has zero length.
                If trimmed_sub_right.Trim <> "" And trimmed_sub_left.Trim <> "" Then
                    g.DrawLine(Pens.LightGray, Left + sizeLeft.Width, start_y - 3, Left + hWidth, start_y - 3)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' In link mode, asks the document to select and show the tree node through the Go node that
    ''' contains this item. Exceptions from that call are swallowed, and the base click handling
    ''' always runs and supplies the return value.
    ''' </summary>
    Public Overrides Function OnSingleClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean


        Try
            If IsParentConnection = True Then
                DiaTreeView.Doc.SelectandShowNodes(Me.ParentNode, ParentDiagramTreeNode)
            End If

        Catch ex As Exception

        End Try
        OnSingleClick = MyBase.OnSingleClick(evt, view)
    End Function


    ''' <summary>
    ''' Returns the Go cursor name: "Hand" over link labels, to signal they are clickable, and
    ''' "Default" over detail panels.
    ''' </summary>
    Public Overrides Function GetCursorName(ByVal view As GoView) As String
        If IsParentConnection = True Then
            GetCursorName = "Hand"
        Else
            GetCursorName = "Default"
        End If
    End Function
End Class
