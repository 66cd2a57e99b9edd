' Builds the parallel lists of parameter IDs, unit families and display units that an export grid
' uses for one kind of network object, and lets the user pick and store the folder that holds the
' fluid-property data files. GetListOfOutputParams reads the shared OutputData display-order
' tables, each object type's parameter definition table and the constraint sets, so its result
' follows whatever parameter order and count those tables hold when it is called.
' BrowseToChempakFolder repeats a folder dialog until a folder holding the version file is chosen
' or the user dismisses the dialog. It then writes the folder into PathObj(9) and returns what
' UpdateControlAFT reports for that slot.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Math
Imports CodeBase.COMMON
Imports CodeBase.CONVERT
Imports CodeBase.EpanetClass
Imports CodeBase.FILEIO
Imports CodeBase.FileIOGlobals
Imports CodeBase.GASP
Imports CodeBase.IO_Files
Imports Microsoft.VisualBasic.FileIO
Imports System.IO

Partial Module IOFILES


#Region "Class Parameter Lists Methods"

    ''' <summary>
    ''' For the given object type this sub determines which list of parameters to return to the calling routine,
    ''' IDs are appended as the return, each object type has a grid column defined by convention (same for all
    ''' objects) for which units are defined
    ''' </summary>
    ''' <param name="SourceObjectType">[in] object type which defines the list of parameter IDs to be returned</param>
    ''' <param name="ExportParamIDs">[in,out] List of parameter IDs contained in the grid</param>
    ''' <param name="ExportParamUnitFamily">[in,out] List of unit families from the defined list of parameters IDs contained in the grid</param>
    ''' <param name="ExportParamUnits">[in,out] List of units contained in the grid for given object type</param>
    ''' <param name="ObjectTag">[in,optional] for unique identification of a a given object</param>
    ''' <remarks>
    ''' </remarks>
    Friend Sub GetListOfOutputParams(ByVal SourceObjectType As objtypesEnum, _
                                     ByRef ExportParamIDs As List(Of Integer), _
                                     ByRef ExportParamUnitFamily As List(Of Integer), _
                                     ByRef ExportParamUnits As List(Of String), _
                                     Optional ByRef ObjectTag As Integer = 0)


        ' ObjParam is 1-based in every loop below: the display-order arrays and constraint sets
        ' are read from index 1 up to their used count, so a count of zero adds nothing to the
        ' lists.
        Dim ObjParam As Integer

        ' Each case appends to the three lists in lockstep, so index i of ExportParamIDs,
        ' ExportParamUnitFamily and ExportParamUnits describes the same column. The lists are not
        ' cleared first, so new entries follow anything the caller already put in them. An object
        ' type with no matching case leaves all three lists unchanged.
        Select Case SourceObjectType
            Case objtypesEnum.objtypePipe

                ' The loop runs to NumPipeParamsUsed rather than to the size of DisplayOrderPipe,
                ' so only the parameters in use are considered.
                For ObjParam = 1 To OutputData.NumPipeParamsUsed
                    Select Case OutputData.DisplayOrderPipe(ObjParam).ParamID
                        ' The pipe's inlet and outlet pressures are dropped outright. The static
                        ' and total stream pressures and the output density also match an empty
                        ' case and are not added, so the pipe lists can come out shorter than
                        ' NumPipeParamsUsed.
                        Case PipeParams.PipeInletPr, PipeParams.PipeOutletPr
                            '------------------------------------------------------------------------
                            'skip these params 
                        Case PipeParams.PipeUStreamPStatic, _
                            PipeParams.PipeDStreamPStatic, _
                            PipeParams.PipeUStreamPTotal, _
                            PipeParams.PipeDStreamPTotal, _
                            PipeParams.PipeDensityOutput        ' these parameters are handled in fluid props association with 
                            '------------------------------------------------------------------------
                            'pipes, these params are not directly exported to xls/mdb
                        Case Else
                            ExportParamIDs.Add(OutputData.DisplayOrderPipe(ObjParam).ParamID)
                            ' The unit family is looked up in the pipe parameter definition table
                            ' by parameter ID, while the unit string comes from the display-order
                            ' entry, so the two describe the same parameter from different
                            ' sources.
                            ExportParamUnitFamily.Add(PipeOutputParams(OutputData.DisplayOrderPipe(ObjParam).ParamID).UnitType)
                            ExportParamUnits.Add(OutputData.DisplayOrderPipe(ObjParam).OutputDisplayUnits)
                    End Select
                Next ObjParam

            ' This case and the other summary and transient cases have no exclusions: every
            ' parameter up to the used count is added, with its family taken from that object
            ' type's own parameter table.
            Case objtypesEnum.objtypePipeHTOutput

                For ObjParam = 1 To OutputData.NumPipeHTParamsUsed
                    ExportParamIDs.Add(OutputData.DisplayOrderPipeHT(ObjParam).ParamID)
                    ExportParamUnitFamily.Add(PipeHTOutputParams(OutputData.DisplayOrderPipeHT(ObjParam).ParamID).UnitType)
                    ExportParamUnits.Add(OutputData.DisplayOrderPipeHT(ObjParam).OutputDisplayUnits)
                Next ObjParam

            Case objtypesEnum.objtypePipeInternal

                For ObjParam = 1 To OutputData.NumPipeInternalParamsUsed
                    ExportParamIDs.Add(OutputData.DisplayOrderPipeInternal(ObjParam).ParamID)
                    ExportParamUnitFamily.Add(PipeInternalParams(OutputData.DisplayOrderPipeInternal(ObjParam).ParamID).UnitType)
                    ExportParamUnits.Add(OutputData.DisplayOrderPipeInternal(ObjParam).OutputDisplayUnits)

                Next ObjParam

            Case objtypesEnum.objtypeSlurryOutput

                For ObjParam = 1 To OutputData.NumSlurryParamsUsed
                    ExportParamIDs.Add(OutputData.DisplayOrderSlurry(ObjParam).ParamID)
                    ExportParamUnitFamily.Add(SlurryOutputParams(OutputData.DisplayOrderSlurry(ObjParam).ParamID).UnitType)
                    ExportParamUnits.Add(OutputData.DisplayOrderSlurry(ObjParam).OutputDisplayUnits)

                Next ObjParam

            Case objtypesEnum.objtypeJct

                For ObjParam = 1 To OutputData.NumJctParamsUsed
                    Select Case OutputData.DisplayOrderJct(ObjParam).ParamID

                        ' Junction static and total pressure are left out. For example, with five
                        ' junction parameters in display order, two of them JctPStatic and
                        ' JctPTotal, three entries are added to each list.
                        Case JctParams.JctPStatic, JctParams.JctPTotal

                        Case Else
                            ExportParamIDs.Add(OutputData.DisplayOrderJct(ObjParam).ParamID)
                            ExportParamUnitFamily.Add(JctOutputParams(OutputData.DisplayOrderJct(ObjParam).ParamID).UnitType)
                            ExportParamUnits.Add(OutputData.DisplayOrderJct(ObjParam).OutputDisplayUnits)
                    End Select

                Next ObjParam

            Case objtypesEnum.objtypePumpSummary

                For ObjParam = 1 To OutputData.NumPumpSumParamsUsed
                    ExportParamIDs.Add(OutputData.DisplayOrderPumpSum(ObjParam).ParamID)
                    ExportParamUnitFamily.Add(PumpSumOutputParams(OutputData.DisplayOrderPumpSum(ObjParam).ParamID).UnitType)
                    ExportParamUnits.Add(OutputData.DisplayOrderPumpSum(ObjParam).OutputDisplayUnits)

                Next ObjParam

            Case objtypesEnum.objtypeValveSummary

                For ObjParam = 1 To OutputData.NumValveSumParamsUsed
                    ExportParamIDs.Add(OutputData.DisplayOrderValveSum(ObjParam).ParamID)
                    ExportParamUnitFamily.Add(ValveSumOutputParams(OutputData.DisplayOrderValveSum(ObjParam).ParamID).UnitType)
                    ExportParamUnits.Add(OutputData.DisplayOrderValveSum(ObjParam).OutputDisplayUnits)

                Next ObjParam

            Case objtypesEnum.objtypeHexSummary

                For ObjParam = 1 To OutputData.NumHexSumParamsUsed
                    ExportParamIDs.Add(OutputData.DisplayOrderHexSum(ObjParam).ParamID)
                    ExportParamUnitFamily.Add(HexSumOutputParams(OutputData.DisplayOrderHexSum(ObjParam).ParamID).UnitType)
                    ExportParamUnits.Add(OutputData.DisplayOrderHexSum(ObjParam).OutputDisplayUnits)

                Next ObjParam

            Case objtypesEnum.objtypeTankSummary

                For ObjParam = 1 To OutputData.NumTankSumParamsUsed
                    ExportParamIDs.Add(OutputData.DisplayOrderTankSum(ObjParam).ParamID)
                    ExportParamUnitFamily.Add(TankSumOutputParams(OutputData.DisplayOrderTankSum(ObjParam).ParamID).UnitType)
                    ExportParamUnits.Add(OutputData.DisplayOrderTankSum(ObjParam).OutputDisplayUnits)

                Next ObjParam

            ' The transient and the transient max/min pipe grids read the same transient display
            ' order, so both get identical lists.
            Case objtypesEnum.objtypePipeTransient, objtypesEnum.objtypePipeTransientMaxMin

                For ObjParam = 1 To OutputData.NumPipeTransParamsUsed
                    Select Case OutputData.DisplayOrderPipeTrans(ObjParam).ParamID

                        Case PipeTransParams.PSL
                            ' PSL is listed only when SSLEnabled is set; Continue For skips the
                            ' three Add calls below for that entry. Every other transient
                            ' parameter falls out of the Select and is added.
                            If Not SSLEnabled Then Continue For

                    End Select
                    ExportParamIDs.Add(OutputData.DisplayOrderPipeTrans(ObjParam).ParamID)
                    ExportParamUnitFamily.Add(PipeTransOutputParams(OutputData.DisplayOrderPipeTrans(ObjParam).ParamID).UnitType)
                    ExportParamUnits.Add(OutputData.DisplayOrderPipeTrans(ObjParam).OutputDisplayUnits)

                Next ObjParam

            Case objtypesEnum.objtypeSlurryTransient

                For ObjParam = 1 To OutputData.NumSlurryTransParamsUsed
                    ExportParamIDs.Add(OutputData.DisplayOrderSlurryTrans(ObjParam).ParamID)
                    ExportParamUnitFamily.Add(SlurryTransOutputParams(OutputData.DisplayOrderSlurryTrans(ObjParam).ParamID).UnitType)
                    ExportParamUnits.Add(OutputData.DisplayOrderSlurryTrans(ObjParam).OutputDisplayUnits)

                Next ObjParam

            Case objtypesEnum.objtypeJctTransient

                For ObjParam = 1 To OutputData.NumJctTransParamsUsed
                    ExportParamIDs.Add(OutputData.DisplayOrderJctTrans(ObjParam).ParamID)
                    ExportParamUnitFamily.Add(JctTransOutputParams(OutputData.DisplayOrderJctTrans(ObjParam).ParamID).UnitType)
                    ExportParamUnits.Add(OutputData.DisplayOrderJctTrans(ObjParam).OutputDisplayUnits)

                Next ObjParam

            Case objtypesEnum.objtypePumpTransient

                For ObjParam = 1 To OutputData.NumPumpTransSumParamsUsed
                    ExportParamIDs.Add(OutputData.DisplayOrderPumpTrans(ObjParam).ParamID)
                    ExportParamUnitFamily.Add(PumpTransSumOutputParams(OutputData.DisplayOrderPumpTrans(ObjParam).ParamID).UnitType)
                    ExportParamUnits.Add(OutputData.DisplayOrderPumpTrans(ObjParam).OutputDisplayUnits)

                Next ObjParam

            Case objtypesEnum.objtypeValveTransient

                For ObjParam = 1 To OutputData.NumValveTransSumParamsUsed
                    ExportParamIDs.Add(OutputData.DisplayOrderValveTrans(ObjParam).ParamID)
                    ExportParamUnitFamily.Add(ValveTransSumOutputParams(OutputData.DisplayOrderValveTrans(ObjParam).ParamID).UnitType)
                    ExportParamUnits.Add(OutputData.DisplayOrderValveTrans(ObjParam).OutputDisplayUnits)

                Next ObjParam

            Case objtypesEnum.objtypeHexTransient

                For ObjParam = 1 To OutputData.NumHexTransSumParamsUsed
                    ExportParamIDs.Add(OutputData.DisplayOrderHexTrans(ObjParam).ParamID)
                    ExportParamUnitFamily.Add(HexTransSumOutputParams(OutputData.DisplayOrderHexTrans(ObjParam).ParamID).UnitType)
                    ExportParamUnits.Add(OutputData.DisplayOrderHexTrans(ObjParam).OutputDisplayUnits)

                Next ObjParam

            Case objtypesEnum.objtypeTankTransient

                For ObjParam = 1 To OutputData.NumTankTransSumParamsUsed
                    ExportParamIDs.Add(OutputData.DisplayOrderTankTrans(ObjParam).ParamID)
                    ExportParamUnitFamily.Add(TankTransSumOutputParams(OutputData.DisplayOrderTankTrans(ObjParam).ParamID).UnitType)
                    ExportParamUnits.Add(OutputData.DisplayOrderTankTrans(ObjParam).OutputDisplayUnits)

                Next ObjParam

            Case COMPDATA.objtypesEnum.objtypeForceSet

                For ObjParam = 1 To OutputData.NumForceSumParamsUsed
                    ExportParamIDs.Add(OutputData.DisplayOrderForceSum(ObjParam).ParamID)
                    ExportParamUnitFamily.Add(ForceSumOutputParams(OutputData.DisplayOrderForceSum(ObjParam).ParamID).UnitType)
                    ExportParamUnits.Add(OutputData.DisplayOrderForceSum(ObjParam).OutputDisplayUnits)

                Next ObjParam

            ' Sizing table columns come from the PipeOpt display order and the PipeOpt parameter
            ' table.
            Case objtypesEnum.objtypeSizingSizingTable

                For ObjParam = 1 To OutputData.NumPipeOptParamsUsed
                    ExportParamIDs.Add(OutputData.DisplayOrderPipeOpt(ObjParam).ParamID)
                    ExportParamUnitFamily.Add(PipeOptOutputParams(OutputData.DisplayOrderPipeOpt(ObjParam).ParamID).UnitType)
                    ExportParamUnits.Add(OutputData.DisplayOrderPipeOpt(ObjParam).OutputDisplayUnits)

                Next ObjParam

            Case objtypesEnum.objtypeSizingPipeDesignReq

                ' Design-requirement grids have no parameter table. The ID added is the constraint
                ' set's own 1-based index, the family comes from ConstraintUnitType for that set,
                ' and the unit is the first entry of the set's ConstraintUnits, so three pipe
                ' constraint sets give IDs 1, 2 and 3.
                For ObjParam = 1 To PipeConstraints.NumConstraintSets
                    ExportParamIDs.Add(ObjParam)
                    ExportParamUnitFamily.Add(PipeConstraints.ConstraintUnitType(ObjParam))
                    ExportParamUnits.Add(PipeConstraints.ConstraintSet(ObjParam).ConstraintUnits(1))

                Next ObjParam

            Case objtypesEnum.objtypeSizingJctDesignReq

                For ObjParam = 1 To JctConstraints.NumConstraintSets
                    ExportParamIDs.Add(ObjParam)
                    ' Junction, pump and control-valve constraint sets add -1 as the unit family
                    ' instead of a looked-up family, while still taking their unit string from
                    ' ConstraintUnits(1).
                    ExportParamUnitFamily.Add(-1)
                    ExportParamUnits.Add(JctConstraints.ConstraintSet(ObjParam).ConstraintUnits(1))

                Next ObjParam

            Case objtypesEnum.objtypeSizingPumpDesignReq

                For ObjParam = 1 To PumpConstraints.NumConstraintSets
                    ExportParamIDs.Add(ObjParam)
                    ExportParamUnitFamily.Add(-1)
                    ExportParamUnits.Add(PumpConstraints.ConstraintSet(ObjParam).ConstraintUnits(1))

                Next ObjParam

            Case objtypesEnum.objtypeSizingControlValveDesignReq

                For ObjParam = 1 To CVConstraints.NumConstraintSets
                    ExportParamIDs.Add(ObjParam)
                    ExportParamUnitFamily.Add(-1)
                    ExportParamUnits.Add(CVConstraints.ConstraintSet(ObjParam).ConstraintUnits(1))

                Next ObjParam

            ' Additional-loss and both cost-report grids share the cost-report display order and
            ' parameter table, so all three get the same list.
            Case objtypesEnum.objtypeAddLoss, objtypesEnum.objtypeCostReportPipes, objtypesEnum.objtypeCostReportJcts

                For ObjParam = 1 To OutputData.NumCostReportParamsUsed
                    ExportParamIDs.Add(OutputData.DisplayOrderCostReport(ObjParam).ParamID)
                    ExportParamUnitFamily.Add(CostReportOutputParams(OutputData.DisplayOrderCostReport(ObjParam).ParamID).UnitType)
                    ExportParamUnits.Add(OutputData.DisplayOrderCostReport(ObjParam).OutputDisplayUnits)

                Next ObjParam
        End Select

    End Sub

#End Region
    ''' <summary>
    ''' Browse the user for the location where the Chempak data files are located
    ''' </summary>
    ''' <returns>True if folder has been selected and updated/False otherwise</returns>
    ''' <remarks>Assumes there is no CP location folder yet</remarks>
    Friend Function BrowseToChempakFolder() As Boolean

        ' This flag ends the loop rather than reporting success: it is also set True when the
        ' dialog is dismissed, so on its own it does not show whether a folder was accepted.
        Dim ChempakFound As Boolean = False

        Dim ChempakLocation As String

        ' The one dialog object is reused for every pass of the loop.
        Dim MyOpen As New FolderBrowserDialog

        Do Until ChempakFound
            ' Each pass starts the dialog at the folder currently stored in PathObj(9), so a
            ' rejected selection is not offered again as the starting point.
            MyOpen.SelectedPath = PathObj(9).CurrentPath
            MyOpen.Description = "Chempak Data File Location"

            If MyOpen.ShowDialog = DialogResult.OK Then
                ChempakLocation = MyOpen.SelectedPath

                ' An empty selection or a folder that does not exist leaves the flag False with no
                ' message, so the dialog simply reopens.
                If ChempakLocation.Length = 0 Then
                    ChempakFound = False
                ElseIf Not Directory.Exists(ChempakLocation) Then
                    ChempakFound = False
                ElseIf Not File.Exists(ChempakLocation & "\cp_ver.txt") Then
                    Dim msg As New System.Text.StringBuilder
                    msg.AppendLine("Could not find the Chempak version file where the Chempak data files are located.")
                    msg.AppendLine()
                    msg.AppendLine("Please seelct the folder where the Chempak data files are located.")
                    ' After the message is closed the flag stays False, and the loop shows the
                    ' dialog again.
                    ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                    ChempakFound = False
                Else
                    ' Setting the flag here lets the block below store the folder and return from
                    ' inside the loop.
                    ChempakFound = True
                End If
                '
                'update file location
                '
                If ChempakFound Then
                    ' FullPathString must be set before FindPathToFile and UpdateControlRENVEVIA
                    ' run, because both work on PathObj(9).
                    PathObj(9).FullPathString = ChempakLocation

                    ' FindPathToFile runs on the updated slot with 1 and False; its return value
                    ' is held in result and does not change what this function returns.
                    Dim result As Integer = PathObj(9).FindPathToFile(1, False)
                    ' UpdateControlAFT also works on slot 9, and its value is returned at once,
                    ' leaving the loop. Under Option Strict Off the value is converted to the
                    ' Boolean return type.
                    Dim PathResult = UpdateControlAFT(9)

                    ' The result is what UpdateControlRENVEVIA reports, so a folder that passed the
                    ' checks above can still give a False result.
                    Return PathResult
                End If
            Else
                ' Any dialog result other than OK sets the flag only to end the loop; PathObj(9)
                ' is left unchanged.
                ChempakFound = True
            End If
        Loop

        ' This is reached only after the dialog was dismissed without OK, because an accepted
        ' folder returns from inside the loop, so False here means no folder was chosen.
        Return False

    End Function

End Module
