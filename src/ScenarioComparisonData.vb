''' <summary>
''' Builds a nested lookup of every value the Scenario Compare Screen shows: scenario key (Item2 of
''' each input tuple) → data group → object tag (0 for the general property groups) →
''' ObjectComparisonData. The constructor walks the requested scenarios in order and resolves each
''' one to an index. For each scenario it creates an ObjectComparisonData for every requested pipe,
''' every requested junction and each of the four general property groups. Whenever a parameter
''' value carries a CRawDataSet, the data set is moved into the shared RawDataSets dictionary and
''' only its text plus an integer key is kept. Because every instance appends to the same
''' dictionary, keys keep rising across all scenarios and groups in creation order.
''' </summary>
Friend Class ScenarioComparisonData
    'Class to hold all the data visible on the Scenario Compare Screen with everything to be displayed, even the string representations
    'Identified by Scenario- Data Group (Pipes, Jcts, Solution Ctrl, Sys Props, Sectioning, Transient Ctrl) -Entity Tag??? then Parameter ID
    Friend ScenarioData As Dictionary(Of String, Dictionary(Of ScenarioDataGroup, Dictionary(Of Integer, ObjectComparisonData)))
    ''' <summary>
    ''' Keys start at 1 and are assigned as Count + 1 at the moment of adding, so they stay
    ''' contiguous only while nothing is removed from this dictionary.
    ''' </summary>
    Friend RawDataSets As Dictionary(Of Integer, CRawDataSet)

    Friend Sub New(ScenariosToCompare As List(Of Tuple(Of String, String)), _
                   PipeParametersToShow As List(Of Integer), _
                   JctParametersToShow As Dictionary(Of GlobalMod.JunctionTypeEnum, List(Of Integer)), _
                   GeneralParametersToShow As Dictionary(Of AncestralDataSelect_UC.GeneralPropertyHeaderEnum, List(Of Integer)), _
                   PipesToShow As List(Of Integer), _
                   JctsToShow As SortedList(Of Integer, Integer))
        'Need to initialize the data within the collections to do it sequentially
        ScenarioData = New Dictionary(Of String, Dictionary(Of ScenarioDataGroup, Dictionary(Of Integer, ObjectComparisonData)))
        'Limit the data stored to columns and string that need to change All other data can be gotten later.
        RawDataSets = New Dictionary(Of Integer, CRawDataSet)  'Store the REF data

        ' Only Item2 is read from each tuple. A repeated Item2 makes ScenarioData.Add throw an
        ' ArgumentException.
        For Each ScenarioToCompare In ScenariosToCompare
            Dim iScenario As Integer = COMPDATA.ScenarioMgr.GetScenarioIndex(ScenarioToCompare.Item2)
            ' An index of 0 is treated as not found, and that scenario gets no entry in
            ' ScenarioData at all.
            If iScenario = 0 Then Continue For

            FORMMDI.displayStatus("Loading Data for Scenario: " & COMPDATA.ScenarioMgr.Scenario(iScenario).FullPath)
            ' Runs before any ObjectComparisonData for this scenario reads its pipe and junction
            ' lists.
            COMPDATA.ScenarioMgr.Scenario(iScenario).UpdatePipeJctTotalLists()

            ScenarioData.Add(ScenarioToCompare.Item2, New Dictionary(Of ScenarioDataGroup, Dictionary(Of Integer, ObjectComparisonData)))

            'Then for each object and the parameters to show - store the data
            ScenarioData(ScenarioToCompare.Item2).Add(ScenarioDataGroup.scnDataPipes, New Dictionary(Of Integer, ObjectComparisonData))
            ' A tag repeated in PipesToShow would make the inner Add throw.
            For Each iPipeTag As Integer In PipesToShow
                ScenarioData(ScenarioToCompare.Item2)(ScenarioDataGroup.scnDataPipes).Add(iPipeTag, New ObjectComparisonData(iPipeTag, PipeParametersToShow, iScenario, RawDataSets))
            Next

            ScenarioData(ScenarioToCompare.Item2).Add(ScenarioDataGroup.scnDataJcts, New Dictionary(Of Integer, ObjectComparisonData))
            ' Only the keys of JctsToShow are used here; its values are ignored.
            For Each iJctTag As Integer In JctsToShow.Keys
                ScenarioData(ScenarioToCompare.Item2)(ScenarioDataGroup.scnDataJcts).Add(iJctTag, New ObjectComparisonData(iJctTag, JctParametersToShow, iScenario, RawDataSets))
            Next

            ScenarioData(ScenarioToCompare.Item2).Add(ScenarioDataGroup.scnDataSolutionCtrl, New Dictionary(Of Integer, ObjectComparisonData))
            ' Each general group holds a single object, so it is stored under key 0. The enum type
            ' of the first argument selects the general-property constructor overload.
            ScenarioData(ScenarioToCompare.Item2)(ScenarioDataGroup.scnDataSolutionCtrl).Add(0, New ObjectComparisonData(AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSolutionControl, GeneralParametersToShow, iScenario, RawDataSets))

            ScenarioData(ScenarioToCompare.Item2).Add(ScenarioDataGroup.scnDataSysProps, New Dictionary(Of Integer, ObjectComparisonData))
            ScenarioData(ScenarioToCompare.Item2)(ScenarioDataGroup.scnDataSysProps).Add(0, New ObjectComparisonData(AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSystemProps, GeneralParametersToShow, iScenario, RawDataSets))

            ScenarioData(ScenarioToCompare.Item2).Add(ScenarioDataGroup.scnDataSectioning, New Dictionary(Of Integer, ObjectComparisonData))
            ScenarioData(ScenarioToCompare.Item2)(ScenarioDataGroup.scnDataSectioning).Add(0, New ObjectComparisonData(AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSectioning, GeneralParametersToShow, iScenario, RawDataSets))

            ScenarioData(ScenarioToCompare.Item2).Add(ScenarioDataGroup.scnDataTransientCtrl, New Dictionary(Of Integer, ObjectComparisonData))
            ScenarioData(ScenarioToCompare.Item2)(ScenarioDataGroup.scnDataTransientCtrl).Add(0, New ObjectComparisonData(AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesTransientCtrl, GeneralParametersToShow, iScenario, RawDataSets))

        Next

    End Sub

    ''' <summary>
    ''' Holds one object's stored record for one scenario plus its selected parameter values. There
    ''' are three constructors: pipe, junction and general property group.
    ''' </summary>
    Friend Class ObjectComparisonData
        ''' <summary>
        ''' Holds the scenario's record string. It is "DELETED" when the object is not found in the
        ''' scenario and "N/A" for general groups.
        ''' </summary>
        Friend FullDataString As String
        ''' <summary>
        ''' Maps paramID to the value as returned. Raw data set values are stored instead as
        ''' Tuple(text, key), where the key points into the shared RawDataSets.
        ''' </summary>
        Friend IndexedData As Dictionary(Of Integer, Object)
        Private Pipe As CPipe
        Private Jct As CJctCommon

        Friend Sub New(PipeTag As Integer, _
                       PipeParametersToShow As List(Of Integer), _
                       iScenario As Integer, _
                       RawDataSets As Dictionary(Of Integer, CRawDataSet))

            Dim Scen As CScenario = COMPDATA.ScenarioMgr.Scenario(iScenario)
            ' A negative result means the pipe is absent from this scenario. In that case Pipe
            ' stays Nothing and IndexedData stays empty.
            Dim iPipe As Integer = Scen.FindObjIndexInScenarioList(2, PipeTag, 1)
            If iPipe >= 0 Then
                FullDataString = COMPDATA.ScenarioMgr.Scenario(iScenario).ScenarioPipeListData(iPipe, True)
                IndexedData = New Dictionary(Of Integer, Object)
                Pipe = New CPipe
                Pipe.ThisIsATempObj = True
                ' Parsing the stored record into a fresh CPipe makes the parameter values come
                ' from the scenario's saved data.
                Pipe.ParseData(FullDataString, GlobalMod.appNumbers.appNumberCurrent, 0.0)
                For Each paramID As Integer In PipeParametersToShow
                    Dim ParValue As Object = Pipe.GetMDParameterValue(paramID)
                    If TypeOf ParValue Is Tuple(Of String, CRawDataSet) Then
                        Dim tupleval = DirectCast(ParValue, Tuple(Of String, CRawDataSet))
                        ' Example: with 3 entries already in RawDataSets, the tuple stores (text,
                        ' 4) and the data set is added under key 4. Both lines compute Count + 1
                        ' before the Add, so the two numbers agree.
                        IndexedData.Add(paramID, Tuple.Create(tupleval.Item1, RawDataSets.Count + 1))
                        RawDataSets.Add(RawDataSets.Count + 1, tupleval.Item2)
                    Else
                        IndexedData.Add(paramID, ParValue)
                    End If
                Next
            Else
                FullDataString = "DELETED"
                IndexedData = New Dictionary(Of Integer, Object)
            End If
        End Sub

        Friend Sub New(JctTag As Integer, _
                       JctParametersToShow As Dictionary(Of GlobalMod.JunctionTypeEnum, List(Of Integer)), _
                       iScenario As Integer, _
                       RawDataSets As Dictionary(Of Integer, CRawDataSet))
            Dim iJct As Integer
            Dim JctType As GlobalMod.JunctionTypeEnum = -1
            Dim Scen As CScenario = COMPDATA.ScenarioMgr.Scenario(iScenario)
            Dim iJctRecord As Integer = Scen.FindObjIndexInScenarioList(1, JctTag, 1)
            ' The junction type comes from GlobalMod.JctObj at the index WORKMOD.JctIndexFromTag
            ' returns for this tag, not from the scenario record. It is read only when the record
            ' is found.
            iJct = WORKMOD.JctIndexFromTag(JctTag)
            If iJctRecord >= 0 Then
                FullDataString = COMPDATA.ScenarioMgr.Scenario(iScenario).ScenarioJctListData(iJctRecord, True)
                IndexedData = New Dictionary(Of Integer, Object)
                JctType = GlobalMod.JctObj(iJct).JctType
                'Create the Jct Object --??Could we equate it to the existing Jct obj ot make data retrieval simpler?
                'Need an array of Jcts with a need for ObjParsing Jct to be similar (i.e. Pipe ObjParsing call.
                'Might be consolidatable cause somehow the jct needs to know its type???
                Jct = New CJctCommon
                ' The type is set before ParseData. The same type also picks the parameter list
                ' and is passed to GetMDParameterValue.
                Jct.InitializeJctType(JctType)
                Jct.ThisIsATempObj = True
                Jct.ParseData(FullDataString, False, GlobalMod.appNumbers.appNumberCurrent, 0.0, -1)
                ' JctParametersToShow must contain this junction type as a key, or the indexer
                ' throws KeyNotFoundException.
                For Each paramID As Integer In JctParametersToShow(JctType)
                    Dim ParValue As Object = Jct.GetMDParameterValue(paramID, JctType)
                    If TypeOf ParValue Is Tuple(Of String, CRawDataSet) Then
                        Dim tupleval = DirectCast(ParValue, Tuple(Of String, CRawDataSet))
                        IndexedData.Add(paramID, Tuple.Create(tupleval.Item1, RawDataSets.Count + 1))
                        RawDataSets.Add(RawDataSets.Count + 1, tupleval.Item2)
                    Else
                        IndexedData.Add(paramID, ParValue)
                    End If
                Next
            Else
                ' As with pipes, a junction missing from the scenario leaves Jct as Nothing and
                ' IndexedData empty.
                FullDataString = "DELETED"
                IndexedData = New Dictionary(Of Integer, Object)
            End If
        End Sub

        Friend Sub New(GeneralPropertyGroup As AncestralDataSelect_UC.GeneralPropertyHeaderEnum, _
                       GeneralParametersToShow As Dictionary(Of AncestralDataSelect_UC.GeneralPropertyHeaderEnum, List(Of Integer)), _
                        iScenario As Integer, _
                        RawDataSets As Dictionary(Of Integer, CRawDataSet))

            Dim tempValue As Object
            IndexedData = New Dictionary(Of Integer, Object)
            ' GeneralParametersToShow must contain the group as a key. Each scenario's call reads
            ' the same parameter list.
            For Each paramID As Integer In GeneralParametersToShow(GeneralPropertyGroup)
                Select Case GeneralPropertyGroup
                    Case AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSolutionControl
                        tempValue = COMPDATA.ScenarioMgr.Scenario(iScenario).GetScenarioSolutionControl. _
                                      GetSolutionControlParameterValue(paramID)
                    Case AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSystemProps
                        tempValue = COMPDATA.ScenarioMgr.Scenario(iScenario).GetScenarioSysProps. _
                                      GetSystemPropertyParameterValue(paramID)
                    Case AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSectioning
                        tempValue = COMPDATA.ScenarioMgr.Scenario(iScenario).GetScenarioSectioningProps. _
                                      GetSectioningParameterValue(paramID)
                    Case AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesTransientCtrl
                        'The TransCntrl object pull from Scen 1 for scenario 1 if it exists -- needs to pull the exist object
                        If paramID = 1 Then
                            tempValue = COMPDATA.ScenarioMgr.Scenario(iScenario).GetScenarioTransientControl. _
                                      GetTransientControlParameterValue(paramID, iScenario)
                        Else
                            tempValue = COMPDATA.ScenarioMgr.Scenario(iScenario).GetScenarioTransientControl. _
                                      GetTransientControlParameterValue(paramID, 0)
                        End If
                End Select

                ' Raw data sets are remapped to numbered keys exactly as in the pipe and junction
                ' constructors, sharing one counter.
                If TypeOf tempValue Is Tuple(Of String, CRawDataSet) Then
                    Dim tupleval = DirectCast(tempValue, Tuple(Of String, CRawDataSet))
                    IndexedData.Add(paramID, Tuple.Create(tupleval.Item1, RawDataSets.Count + 1))
                    RawDataSets.Add(RawDataSets.Count + 1, tupleval.Item2)
                Else
                    IndexedData.Add(paramID, tempValue)
                End If
            Next

            ' General groups have no single record string, so a fixed marker is set once the loop
            ' has finished.
            FullDataString = "N/A"

        End Sub
    End Class

    ''' <summary>
    ''' The constructor adds the groups to each scenario's dictionary in this enum's order.
    ''' </summary>
    Friend Enum ScenarioDataGroup
        scnDataPipes
        scnDataJcts
        scnDataSolutionCtrl
        scnDataSysProps
        scnDataSectioning
        scnDataTransientCtrl
    End Enum

End Class
