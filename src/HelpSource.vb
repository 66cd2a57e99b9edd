' Maps integer help topic IDs to pages of a web-hosted help site and opens them.
' LoadHelpURLsFromXML reads HelpLinks.xml into four dictionaries: an application number selects a
' project folder and a fallback page, and each Link entry ties a HelpEnum name to a page name and
' to an integer topic ID. OpenHelpLink loads that data on first use, chains topic ID to HelpEnum
' to page name, and passes the assembled URL to Process.Start, using the application's default
' page when the topic chain misses. MakeXML separately turns a name,number text list into a
' skeleton Link file, and the Friend constants are the topic IDs callers pass in.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Reflection
Imports System.IO
Imports System.Xml
Module HelpSource
    ''' <summary>
    ''' Keyed by application number; each value is the folder name placed between BaseURL and the
    ''' page name in every URL that OpenHelpLink builds.
    ''' </summary>
    Private ProjectNames As Dictionary(Of Integer, String)
    ''' <summary>
    ''' Page name, without .html, opened when a topic cannot be resolved; keyed by the same
    ''' application number as ProjectNames.
    ''' </summary>
    Private ProjectDefaultURL As Dictionary(Of Integer, String)
    ''' <summary>
    ''' Page name for each HelpEnum member whose Link entry had a non-empty URL; a member whose URL
    ''' was empty has no key here.
    ''' </summary>
    Private LinkNames As Dictionary(Of HelpEnum, String)
    ''' <summary>
    ''' Maps the integer topic ID that callers pass to OpenHelpLink onto a HelpEnum member; when
    ''' HelpLinks.xml repeats an ID, only the first Link keeps it.
    ''' </summary>
    Private TopicIDs As Dictionary(Of Integer, HelpEnum)
    ''' <summary>
    ''' Prefix of every URL, joined directly to the project name with no separator added, so any
    ''' slash between them has to come from the XML text.
    ''' </summary>
    Private BaseURL As String
    ' Using HelpEnum Values

    Friend Const Additional_Minor_Losses As Integer = 501
    ''' <summary>
    ''' Each Friend constant is an integer topic ID for OpenHelpLink. A constant reaches a page only
    ''' if HelpLinks.xml has a Link whose TopicID equals its number; that number is not the HelpEnum
    ''' value of the same name, e.g. Annotations is 502 here but 1 in HelpEnum.
    ''' </summary>
    Friend Const Annotations As Integer = 502
    Friend Const Area_Change_Specifications_Window As Integer = 503
    Friend Const Bill_of_Materials As Integer = 504
    Friend Const Branch_Specifications_Window As Integer = 505
    Friend Const Checklist_Topic As Integer = 506
    Friend Const Control_Valve_Specifications_Window As Integer = 507
    Friend Const Creating_Liquid_Mixtures As Integer = 508
    Friend Const Pump_Configuration As Integer = 509
    Friend Const Adding_Custom_Junction_Data_to_the_Component_Database As Integer = 510
    Friend Const Database_Manager As Integer = 511
    Friend Const Dead_End_Specifications_Window As Integer = 512
    Friend Const Editing_the_Component_Database As Integer = 513
    Friend Const Bend_Specifications_Window As Integer = 514
    Friend Const Workspace_Find As Integer = 515
    Friend Const Assigned_Flow_Specifications_Window As Integer = 516
    Friend Const Adding_Custom_Fluid_Properties_to_the_Fluid_Database As Integer = 517
    Friend Const General_Component_Specifications_Window As Integer = 518
    Friend Const General_Preferences As Integer = 519
    Friend Const Global_Junction_Editing As Integer = 520
    Friend Const Global_Pipe_Editing As Integer = 521
    Friend Const Select_Graph_Data_Window As Integer = 522
    Friend Const Creating_and_Managing_Saved_Groups As Integer = 523
    Friend Const Heat_Exchanger_Specifications_Window As Integer = 524
    Friend Const Model_Data_Control_Window As Integer = 525
    Friend Const Adding_Custom_Pipe_Insulations_to_the_Insulation_Database As Integer = 526
    Friend Const Solution_Progress_Window As Integer = 527
    Friend Const Jet_Pump_Specifications_Window As Integer = 528
    Friend Const Adding_Custom_Pipe_Materials_to_the_Material_Database As Integer = 529
    Friend Const Orifice_Specifications_Window As Integer = 530
    Friend Const Output_Control_Window As Integer = 531
    Friend Const Parameter_and_Unit_Preferences As Integer = 532
    Friend Const Pipe_Specifications_Window As Integer = 533
    Friend Const Pipe_Segments As Integer = 534
    Friend Const Assigned_Pressure_Specifications_Window As Integer = 535
    Friend Const The_Role_of_Pressure_Junctions As Integer = 536
    Friend Const Print_Format As Integer = 537
    Friend Const Print_Preview_Special As Integer = 538
    Friend Const Pump_Specifications_Window As Integer = 539
    Friend Const Renumbering_the_Workspace_Objects As Integer = 540
    Friend Const Reservoir_Specifications_Window As Integer = 541
    Friend Const Scale_flip_Workspace_Description As Integer = 542
    Friend Const Scenario_Manager As Integer = 543
    Friend Const Screen_Specifications_Window As Integer = 544
    Friend Const Select_Special As Integer = 545
    Friend Const Browsing_Content_of_Databases As Integer = 546
    Friend Const Workspace_Size_Description As Integer = 547
    Friend Const Solution_Control As Integer = 548
    Friend Const Sort_Tables As Integer = 549
    Friend Const Spray_Discharge_Specifications_Window As Integer = 550
    Friend Const System_Properties As Integer = 551
    Friend Const Tee_Wye_Specifications_Window As Integer = 552
    Friend Const Toolbox_Preferences As Integer = 553
    Friend Const Valve_Specifications_Window As Integer = 554
    Friend Const Venturi_Specifications_Window As Integer = 556
    Friend Const Visual_Report_Control As Integer = 557
    Friend Const Volume_Balance_Specifications_Window As Integer = 558
    Friend Const Display_of_Pipes_and_Junctions_on_Workspace As Integer = 559
    Friend Const Workspace_Preferences As Integer = 560
    Friend Const Copy_Graphics As Integer = 561
    Friend Const Export_as_Picture As Integer = 562
    Friend Const Resistance_Curves_As_General_Polynomials As Integer = 563
    Friend Const Moving_Pipe_and_Junction_Labels As Integer = 564
    Friend Const Problems_loading_the_Graphics_Server As Integer = 565
    Friend Const Information_on_Software_Installation As Integer = 566
    Friend Const Open_Model_Using_Last_Scenario As Integer = 567
    Friend Const Open_Menu As Integer = 568
    Friend Const Import_Graph_Data As Integer = 569
    Friend Const Merging_Models As Integer = 570
    Friend Const Save_Graph_Data_As As Integer = 571
    Friend Const Save_Graph_As As Integer = 572
    Friend Const Save_Output_As As Integer = 573
    Friend Const Save_As As Integer = 574
    Friend Const Command_Buttons_in_Output_Control As Integer = 575
    Friend Const Saving_Visual_Report_Layouts As Integer = 576
    Friend Const Load_Background_Picture As Integer = 577
    Friend Const Running_Models_in_Batch_Mode As Integer = 578
    Friend Const Print_Menu As Integer = 579
    Friend Const Print_Setup As Integer = 580
    ''' <summary>
    ''' These three constants all equal 581, so OpenHelpLink cannot tell them apart: the first Link
    ''' in the XML with TopicID 581 decides the page for every one of them.
    ''' </summary>
    Friend Const Overview_of_AFT_Fathom_7_0 As Integer = 581
    Friend Const Overview_of_AFT_Mercury_9 As Integer = 581
    Friend Const Overview_of_PSIM As Integer = 581
    Friend Const Duplicate_Special As Integer = 582
    Friend Const Poor_Pump_Curve_Fits As Integer = 583
    Friend Const Database_Verification_Window As Integer = 584
    Friend Const Fluid_Properties_for_Pipes As Integer = 585
    Friend Const Transfer_Results_to_Initial_Guesses As Integer = 586
    Friend Const Raw_Data_Changes As Integer = 587
    Friend Const Warnings As Integer = 588
    Friend Const Keyboard_Shortcuts_for_Workspace As Integer = 589
    Friend Const Suggest_Pump As Integer = 590
    Friend Const Check_Valve_Specifications_Window As Integer = 591
    Friend Const Relief_Valve_Specifications_Window As Integer = 592
    Friend Const Three_Way_Valve_Specifications_Window As Integer = 593
    Friend Const Undefined_Objects_Window As Integer = 594
    Friend Const Cost_Settings_Window As Integer = 595
    Friend Const Fluid_Groups As Integer = 596
    Friend Const Converting_models_and_databases_from_AFT_Fathom_or_Mercury As Integer = 597
    Friend Const Auxiliary_Graph_Formatting_window As Integer = 598
    Friend Const Energy_Cost_Database As Integer = 599
    Friend Const Importing_Excel_Data As Integer = 600
    Friend Const Save_Model_Data_As As Integer = 601
    Friend Const Customizing_Additional_Pipe_Losses As Integer = 602
    Friend Const Control_Valve_Failure_Action_if_Setpoint_Not_Achievable As Integer = 603
    Friend Const Customize_Units As Integer = 604
    Friend Const Cost_Summary_Window As Integer = 605
    Friend Const Tips_for_Using_Orthogonal_Drawing_Features As Integer = 606
    Friend Const Pump_vs_System_Curve_Methods As Integer = 607
    Friend Const Chempak_Data_Not_Found As Integer = 608
    Friend Const Creating_Gas_Mixtures As Integer = 609

    ' Mercury-Arrow context-sensitive bookmarks
    Friend Const Compressor_Fan_Configuration As Integer = 611
    Friend Const Overview_of_AFT_Impulse_4_0 As Integer = 612
    Friend Const Compressor_Fan_Specifications_Window As Integer = 613
    Friend Const Tank_Specifications_Window As Integer = 614
    Friend Const Separator_Specifications_Window As Integer = 615
    Friend Const Overview_of_AFT_Arrow_4_0 As Integer = 616
    Friend Const Poor_Compressor_Fan_Curve_Fits As Integer = 617
    Friend Const Gas_Accumulator_Specifications_Window As Integer = 618
    Friend Const Suggest_Compressor_Fan_Window As Integer = 619
    Friend Const Liquid_Accumulator_Specifications_Window As Integer = 620
    Friend Const Surge_Tank_Specifications_Window As Integer = 621
    Friend Const Vacuum_Breaker_Valve_Specifications_Window As Integer = 622

    ' Arrow context-sensitive bookmarks
    Friend Const Steady_Solution_Control As Integer = 623
    Friend Const Weir_Specifications_Window As Integer = 625
    Friend Const Turbine_Specifications_Window As Integer = 626
    Friend Const Interstage_Bleed_Pump As Integer = 627
    Friend Const Pump_Acceleration_Head As Integer = 628
    Friend Const Design_Alerts As Integer = 629
    Friend Const Multi_Condition_Events As Integer = 630
    Friend Const Excel_Export_Manager As Integer = 631
    Friend Const Buried_Pipes As Integer = 632
    Friend Const REFPROP_Mixtures_Liquid As Integer = 633
    Friend Const REFPROP_Mixtures_Gas As Integer = 634
    Friend Const Connected_Pipe_Material_Databases As Integer = 635

    ' Combined context-sensitive bookmarks
    Friend Const Convective_Heat_Transfer As Integer = 636

    ' Mercury only context sensitive bookmarks
    Friend Const Simulated_Performance_Curve As Integer = 1100
    Friend Const Pump_Flow_Behavior As Integer = 1101

    ' Arrow only context sensitive bookmarks
    Friend Const Transient_Data As Integer = 1102
    Friend Const Total_Rotating_Inert As Integer = 1103
    Friend Const FourQuad_Selection As Integer = 1104
    Friend Const FourQuad_Reference_Point As Integer = 1105
    Friend Const FourQuad_Raw_Data As Integer = 1106
    Friend Const FourQuad_Data_Suggestion As Integer = 1107

    ' Chempak context-sensitive bookmark
    Friend Const Chempak_Technical_Information As Integer = 1501

    ' Waterhammer Module context sensitive bookmarks
    Friend Const Waterhammer_Assistant As Integer = 2501
    Friend Const Section_Pipes As Integer = 2502
    Friend Const Output_File_Time_Frame As Integer = 2503
    Friend Const Combining_Pipes As Integer = 2504
    Friend Const Exporting_Force_Data As Integer = 2505
    Friend Const Including_Friction_And_Momentum As Integer = 2506
    Friend Const WarningsAboutForceCalculations As Integer = 2507
    Friend Const SpecificSpeedInformation As Integer = 2508
    Friend Const Diameter_Window As Integer = 2511

    ' Optimizer context-sensitive bookmarks
    Friend Const Optimization_Summary_Window As Integer = 2501
    Friend Const Pipe_Optimization_Parameters_Window As Integer = 2502
    Friend Const Pump_Optimization_Parameters_Window As Integer = 2503
    Friend Const Control_Valve_Optimization_Parameters_Window As Integer = 2504
    Friend Const General_Junction_Optimization_Parameters_Window As Integer = 2505
    Friend Const Optimization_Control_Window As Integer = 2506
    Friend Const Flange_Database As Integer = 2508
    Friend Const Advanced_Optimization_Control_window As Integer = 2512
    Friend Const Link_Selected_Pipes As Integer = 2514
    Friend Const Pipe_Size_Range_Set_Definition As Integer = 2515
    Friend Const Pipe_Linking_Definition As Integer = 2516
    Friend Const Dependent_Design_Case_Definition As Integer = 2519
    Friend Const Maximum_Cost_Group_Definition As Integer = 2520
    Friend Const Constraint_Set_Definition As Integer = 2521
    Friend Const Optimizing_Duct_Systems As Integer = 2522
    Friend Const Optimization_Assistant As Integer = 2523
    Friend Const Superfile_Features As Integer = 2524
    Friend Const Add_Duct_Sizes As Integer = 2525

    ' Kbase context-sensitive bookmarks
    Friend Const Kbase_Build_Window As Integer = 3001
    Friend Const Kbase_Edit_Window As Integer = 3002
    Friend Const Kbase_Read_Window As Integer = 3003
    Friend Const Kbase_Delete_Window As Integer = 3004

    ' Cost Database context-sensitive bookmarks
    Friend Const Cost_Database_Window As Integer = 3005
    Friend Const Scale_Tables As Integer = 3006
    Friend Const Using_Cost_Databases As Integer = 3007
    Friend Const Cost_Database_Overview As Integer = 3008
    Friend Const Maximum_Cost_Group As Integer = 3009
    Friend Const Aspen_Icarus_Kbase As Integer = 3010
    Friend Const Cost_Application_Manager As Integer = 3011
    Friend Const Transient_Control_Window As Integer = 3501

    ' Context-sensitive bookmarks specific to Arrow
    Friend Const Examples_Overview As Integer = 4001
    Friend Const Goal_Seek_and_Control_Adjustments As Integer = 4002
    Friend Const Goal_Seek_and_Control_Manager As Integer = 4003
    Friend Const Estimating_M_From_Recorded_Data As Integer = 5001
    Friend Const Solids_Databases As Integer = 5002
    Friend Const System_Properties_with_NSL As Integer = 5004
    Friend Const System_Properties_ATKF_Info As Integer = 5005
    Friend Const Reference_Density As Integer = 5006
    Friend Const Quick_Graph_Formatting As Integer = 5007
    Friend Const Detailed_Graph_Formatting As Integer = 5008
    Friend Const Reference_Inlet_Conditions As Integer = 5009

    ' Calculation Details
    Friend Const Bend_3_K As Integer = 10607
    Friend Const Bend_EquivLen As Integer = 10611

    'Walk Through Example
    Friend Const Walk_Through_Example As Integer = 10001

    'Impulse Module Overview
    Friend Const Module_Overview As Integer = 10374

    ' Waterhammer Assistant
    Friend Const Effect_of_Pipe_Sectioning_on_Transient_Run_Times As Integer = 10393
    Friend Const Estimating_Swing_Check_Valve_Inertia As Integer = 10570
    Friend Const Estimating_Swing_Check_Valve_Submerged_Weight As Integer = 10571
    Friend Const CheckValve_DecelerationData As Integer = 10572

    ' Waterhammer UserOptions
    Friend Const UserOptions_WaterHammer As Integer = 10658
    Friend Const UserOptions_Units As Integer = 10700
    Friend Const UserOptions_WorkSpace As Integer = 10701
    Friend Const UserOptions_Parameters As Integer = 10702
    Friend Const UserOptions_NFPA As Integer = 10850

    ' PFA ---------------------------
    Friend Const PFAPanel_UC_Help_Button As Integer = 11000
    Friend Const Pulsation_Setup_Window As Integer = 11001
    Friend Const PFA_Section_Pipes As Integer = 11002

    '-----------------------------------------------------------------------------------------------
    ' New ScrollText Format Numbers assigned for Arrow - HOW TO/Tutorial Additions - May 17, 2013
    '-----------------------------------------------------------------------------------------------

    ' Calculation Details
    Friend Const GIS_Import As Integer = 10608
    Friend Const Defining_Force_Sets As Integer = 10688
    Friend Const Caesar_Import As Integer = 10734
    Friend Const PCF_Import As Integer = 10735
    Friend Const EPA_Import As Integer = 10736
    Friend Const Goal_Seek_And_Control_Inconsistencies As Integer = 10831
    Friend Const Combine_Split_Pipes As Integer = 10846

    '----------------------------------
    ' ANS - Automatic Pipe Sizing Tool 
    '----------------------------------
    Friend Const ANS_Introduction As Integer = 12000
    Friend Const Sizing_Level As Integer = 12001
    Friend Const Objective_Fundamentals As Integer = 12002
    Friend Const Cost_Overview As Integer = 12003
    Friend Const Initial_and_Recurring_Costs As Integer = 12004
    Friend Const Sizing_Objective_Panel As Integer = 12005
    Friend Const Automatically_Selected_Pipe_Size As Integer = 12006
    Friend Const Cost_Report As Integer = 12007
    Friend Const Common_Size_Group As Integer = 12008
    Friend Const Size_Cost_Assignments_Panel As Integer = 12009
    Friend Const Candidate_Set_Fundamentals As Integer = 12010
    Friend Const Candidate_Set_Panel As Integer = 12011
    Friend Const Design_Requirement_Fundamentals As Integer = 12012
    Friend Const Boundaries_vs_Design_Requirements As Integer = 12013
    Friend Const Design_Requirement_Panel As Integer = 12014
    Friend Const Engineering_Database As Integer = 12015
    Friend Const Assign_Cost_Databases_Panel As Integer = 12016
    Friend Const Discrete_vs_Continuous_Fundamentals As Integer = 12017
    Friend Const Search_Methods As Integer = 12018
    Friend Const Sizing_Method_Panel As Integer = 12019
    Friend Const Dependent_Design_Cases_Panel As Integer = 12020
    Friend Const Model_Diagnostic_Window As Integer = 13000
    Friend Const Scenario_Comparison_Tool As Integer = 13050
    ' PSIM ----------------------------------------
    Friend Const Reference_Pressures_Anchor As Integer = 13056

    '------------------------
    ' User Options -----------
    '------------------------------------------------------------------------------------
    'CAUTION: There is a random number already used so do not reassign in HelpLinks.xml
    '------------------------------------------------------------------------------------
    Friend Const UserOptions_Overview As Integer = 13100
    Friend Const UserOptions_Files As Integer = 13101
    Friend Const UserOptions_Sizing_Preferences As Integer = 13102

    '-------------------------------------
    ' Print Format ------------------------
    '-------------------------------------
    Friend Const Print_Format_Export_File_Menu As Integer = 13200
    Friend Const Print_Format_Content_Tools_Menu As Integer = 13201


    ''' <summary>
    ''' Set only after LoadHelpURLsFromXML completes every step; if loading throws, it stays False
    ''' and the next OpenHelpLink call repeats the whole load.
    ''' </summary>
    Private XMLLoaded As Boolean = False

    ''' <summary>
    ''' Rebuilds all lookup tables from HelpLinks.xml. The dictionaries are replaced with new empty
    ''' ones before parsing, so a second call starts afresh instead of merging, and a failure
    ''' part-way leaves them partly filled. Because Dictionary.Add is used, a repeated AppNumber, or
    ''' a second non-empty URL for the same HelpEnum member, throws ArgumentException and stops the
    ''' load.
    ''' </summary>
    Friend Sub LoadHelpURLsFromXML()
        ' Loads HelpLinks.xml into memory
        Dim AFTTraining As String = "HelpLinks.xml"
        ' The path comes from CommonFiles.BuildFilePath with the arguments 1, 0; MakeXML builds
        ' both its input and output paths the same way.
        Dim filePath As String = CommonFiles.BuildFilePath(AFTTraining, 1, 0)
        Dim strm As StreamReader = New StreamReader(filePath)
        ProjectNames = New Dictionary(Of Integer, String)
        ProjectDefaultURL = New Dictionary(Of Integer, String)
        LinkNames = New Dictionary(Of HelpEnum, String)
        TopicIDs = New Dictionary(Of Integer, HelpEnum)
        Dim xmlRead As XmlDocument = New XmlDocument()
        With xmlRead
            ' Load parses the whole stream at once. The next step reads /Help/BaseURL;
            ' SelectSingleNode returns Nothing when that element is absent, and reading InnerText
            ' then throws NullReferenceException, so the element is required.
            .Load(strm)

            'Load Base URL
            BaseURL = .SelectSingleNode("/Help/BaseURL").InnerText
            ' Load Project names for different applications
            For Each app As XmlNode In .SelectNodes("/Help/Project")
                With app
                    ProjectNames.Add(Convert.ToInt32(.SelectSingleNode("AppNumber").InnerText), .SelectSingleNode("ProjectName").InnerText)
                    ProjectDefaultURL.Add(Convert.ToInt32(.SelectSingleNode("AppNumber").InnerText), .SelectSingleNode("DefaultURL").InnerText)
                End With
            Next
            ' Load links
            For Each app As XmlNode In .SelectNodes("/Help/Link")
                With app
                    ' Add LinkNames
                    Dim HelpLink As HelpEnum
                    ' The Enum text is matched to a HelpEnum member by name ignoring case, so
                    ' pipe_specifications_window still maps to Pipe_Specifications_Window. Text
                    ' naming no member skips the whole Link, its TopicID included. Enum.TryParse
                    ' also accepts a plain number, taken as the underlying HelpEnum value.
                    If HelpEnum.TryParse(.SelectSingleNode("Enum").InnerText, True, HelpLink) Then
                        ' A Link with an empty URL still registers its TopicID below but gets no
                        ' LinkNames key; OpenHelpLink then hits KeyNotFoundException for that
                        ' topic and opens the default page instead.
                        If .SelectSingleNode("URL").InnerText <> "" Then
                            LinkNames.Add(HelpLink, .SelectSingleNode("URL").InnerText)
                        End If
                        ' Add TopicIDs
                        If TopicIDs.ContainsKey(.SelectSingleNode("TopicID").InnerText) Then
                        Else
                            ' ContainsKey receives the TopicID text and converts it to Integer
                            ' implicitly, so 0533 and 533 count as the same key. When the ID is
                            ' already present nothing is added: the first Link listing a TopicID
                            ' wins and later ones are ignored without any error.
                            TopicIDs.Add(Convert.ToInt32(.SelectSingleNode("TopicID").InnerText), HelpLink)
                        End If
                    End If
                End With
            Next
            For Each enum_value As Integer In [Enum].GetValues(GetType(HelpEnum))
                Dim HelpLink As HelpEnum = CType(enum_value, HelpEnum)
                If LinkNames.ContainsKey(HelpLink) Then
                    If LinkNames(HelpLink) = "" Then
                    End If
                End If
            Next
        End With
        strm.Close()
        XMLLoaded = True
    End Sub

    ''' <summary>
    ''' Opens the help page for a topic ID by resolving TopicIDs(id) to a HelpEnum member,
    ''' LinkNames(member) to a page name, then joining BaseURL, the project name, a slash, the page
    ''' and .html. Loading happens on the first call and sits outside the Try, so errors reading
    ''' HelpLinks.xml reach the caller.
    ''' </summary>
    Friend Sub OpenHelpLink(HelpTopicID As Integer)
        ' Opens the context sensitive topic based on the topic ID
        If Not XMLLoaded Then
            LoadHelpURLsFromXML()
        End If
        Try
            ' Worked example: with BaseURL B/, project name P for the current app number, and
            ' TopicIDs(533) mapped to a member whose page is pipe, a call with 533 starts
            ' B/P/pipe.html. A KeyNotFoundException from any of the lookups moves to the fallback.
            Process.Start(BaseURL + ProjectNames(COMMON.GetAppNumber("")) + "/" + LinkNames(TopicIDs(HelpTopicID)) + ".html")
        Catch ex As KeyNotFoundException
            ' The fallback opens the application's DefaultURL page. If the app number itself is
            ' missing from ProjectNames, this line throws KeyNotFoundException again; raised
            ' inside a Catch block, it is not handled by the following Catch and propagates. Any
            ' other exception from the first attempt, such as a failing Process.Start, is
            ' swallowed with no message.
            Process.Start(BaseURL + ProjectNames(COMMON.GetAppNumber("")) + "/" + ProjectDefaultURL(COMMON.GetAppNumber("")) + ".html")
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds a skeleton link file from Help.txt, one Link per line, and writes it to
    ''' helpexport.xml; nothing in this module reads that output back. Each Link gets the name as
    ''' Enum, the number as TopicID and placeholder text as URL. The result holds no BaseURL or
    ''' Project elements, both of which LoadHelpURLsFromXML also reads.
    ''' </summary>
    Friend Sub MakeXML()
        Dim dict As Dictionary(Of String, Integer)
        Dim filePath As String
        Dim infile As StreamReader

        Dim AFTTraining As String = "Help.txt"
        filePath = CommonFiles.BuildFilePath(AFTTraining, 1, 0)
        infile = New StreamReader(filePath)
        dict = New Dictionary(Of String, Integer)

        Try
            ' Every line must be name,number. A line with no comma throws
            ' IndexOutOfRangeException, a non-numeric second field throws InvalidCastException
            ' from CInt, and a repeated name throws ArgumentException; in each case the Finally
            ' still closes the file and no XML is written. Fields after the second are ignored.
            While infile.Peek <> -1
                Dim line As String = infile.ReadLine
                Dim splitStr() As String = line.Split(",")
                dict.Add(splitStr(0), CInt(splitStr(1)))
            End While
        Finally
            infile.Close()
        End Try

        ' create an XML file from scratch
        Dim doc As XmlDocument = New XmlDocument()
        ' A new XmlDocument has no element yet, so root is Nothing; InsertBefore with a Nothing
        ' reference node appends, which makes the declaration the first child. The Help element is
        ' appended afterwards, keeping the declaration ahead of the root as XML requires.
        Dim root As XmlElement = doc.DocumentElement

        ' insert the XmlDeclaraion before the root element
        Dim decl As XmlDeclaration = doc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        doc.InsertBefore(decl, root)

        ' create the Help element
        Dim newElem As XmlElement = doc.CreateElement("Help")

        ' add a Link element for each entry
        For Each kvp As KeyValuePair(Of String, Integer) In dict
            ' Each entry becomes a Link element with Enum, TopicID and URL children, the same
            ' child names LoadHelpURLsFromXML selects; for the Help.txt line Annotations,502 the
            ' Link holds Enum Annotations and TopicID 502.
            Dim linkElement As XmlElement = doc.CreateElement("Link")
            Dim enumElement As XmlElement = doc.CreateElement("Enum")
            Dim IDElement As XmlElement = doc.CreateElement("TopicID")
            Dim URLElement As XmlElement = doc.CreateElement("URL")
            ' add a text node to the newly created element
            Dim enumNode As XmlText = doc.CreateTextNode(kvp.Key)
            Dim IDNode As XmlText = doc.CreateTextNode(kvp.Value)
            Dim URLNode As XmlText = doc.CreateTextNode("http://")
            enumElement.AppendChild(enumNode)
            IDElement.AppendChild(IDNode)
            URLElement.AppendChild(URLNode)
            linkElement.AppendChild(enumElement)
            linkElement.AppendChild(IDElement)
            linkElement.AppendChild(URLElement)
            newElem.AppendChild(linkElement)
        Next

        ' add another node to the document
        ' (as last child, since none other was specified)
        doc.AppendChild(newElem)

        ' Saving goes to helpexport.xml, replacing any earlier export, not to HelpLinks.xml, so
        ' running this method never changes the links OpenHelpLink uses.
        doc.Save(CommonFiles.BuildFilePath("helpexport.xml", 1, 0))
    End Sub

    ''' <summary>
    ''' Names that the Enum elements of HelpLinks.xml refer to; they match the Friend constants by
    ''' name, but their values are ordinal positions, not topic IDs. Values matter only as LinkNames
    ''' keys, so two members sharing a value would collide there and make LinkNames.Add throw when
    ''' both have URLs.
    ''' </summary>
    Friend Enum HelpEnum
        Additional_Minor_Losses
        Annotations
        Area_Change_Specifications_Window
        Bill_of_Materials
        Branch_Specifications_Window
        Checklist_Topic
        Control_Valve_Specifications_Window
        Creating_Liquid_Mixtures
        Pump_Configuration
        Adding_Custom_Junction_Data_to_the_Component_Database
        Database_Manager
        Dead_End_Specifications_Window
        Editing_the_Component_Database
        Bend_Specifications_Window
        Workspace_Find
        Assigned_Flow_Specifications_Window
        Adding_Custom_Fluid_Properties_to_the_Fluid_Database
        General_Component_Specifications_Window
        General_Preferences
        Global_Junction_Editing
        Global_Pipe_Editing
        Select_Graph_Data_Window
        Creating_and_Managing_Saved_Groups
        Heat_Exchanger_Specifications_Window
        Model_Data_Control_Window
        Adding_Custom_Pipe_Insulations_to_the_Insulation_Database
        Solution_Progress_Window
        Jet_Pump_Specifications_Window
        Adding_Custom_Pipe_Materials_to_the_Material_Database
        Orifice_Specifications_Window
        Output_Control_Window
        Parameter_and_Unit_Preferences
        Pipe_Specifications_Window
        Pipe_Segments
        Assigned_Pressure_Specifications_Window
        The_Role_of_Pressure_Junctions
        Print_Format
        Print_Preview_Special
        Pump_Specifications_Window
        Renumbering_the_Workspace_Objects
        Reservoir_Specifications_Window
        Scale_flip_Workspace_Description
        Scenario_Manager
        Screen_Specifications_Window
        Select_Special
        Browsing_Content_of_Databases
        Workspace_Size_Description
        Solution_Control
        Sort_Tables
        Spray_Discharge_Specifications_Window
        System_Properties
        Tee_Wye_Specifications_Window
        Toolbox_Preferences
        Valve_Specifications_Window
        Venturi_Specifications_Window
        Visual_Report_Control
        Volume_Balance_Specifications_Window
        Display_of_Pipes_and_Junctions_on_Workspace
        Workspace_Preferences
        Copy_Graphics
        Export_as_Picture
        Resistance_Curves_As_General_Polynomials
        Moving_Pipe_and_Junction_Labels
        Problems_loading_the_Graphics_Server
        Information_on_Software_Installation
        Open_Model_Using_Last_Scenario
        Open_Menu
        Import_Graph_Data
        Merging_Models
        Save_Graph_Data_As
        Save_Graph_As
        Save_Output_As
        Save_As
        Command_Buttons_in_Output_Control
        Saving_Visual_Report_Layouts
        Load_Background_Picture
        Running_Models_in_Batch_Mode
        Print_Menu
        Print_Setup
        Overview_of_AFT_Fathom_7_0
        ''' <summary>
        ''' The explicit 80 and 81 equal the positions these members would take anyway, since the
        ''' member before them is 79. Inserting a member above here would push that member to 80 and
        ''' give two members the value 80.
        ''' </summary>
        Overview_of_AFT_Mercury_9 = 80
        Overview_of_PSIM = 81
        Duplicate_Special
        Poor_Pump_Curve_Fits
        Database_Verification_Window
        Fluid_Properties_for_Pipes
        Transfer_Results_to_Initial_Guesses
        Raw_Data_Changes
        Warnings
        Keyboard_Shortcuts_for_Workspace
        Suggest_Pump
        Check_Valve_Specifications_Window
        Relief_Valve_Specifications_Window
        Three_Way_Valve_Specifications_Window
        Undefined_Objects_Window
        Cost_Settings_Window
        Fluid_Groups
        Converting_models_and_databases_from_AFT_Fathom_or_Mercury
        Auxiliary_Graph_Formatting_window
        Energy_Cost_Database
        Importing_Excel_Data
        Save_Model_Data_As
        Customizing_Additional_Pipe_Losses
        Control_Valve_Failure_Action_if_Setpoint_Not_Achievable
        Customize_Units
        Cost_Summary_Window
        Tips_for_Using_Orthogonal_Drawing_Features
        Pump_vs_System_Curve_Methods
        Chempak_Data_Not_Found
        Creating_Gas_Mixtures
        Compressor_Fan_Configuration
        Overview_of_AFT_Impulse_4_0
        Compressor_Fan_Specifications_Window
        Tank_Specifications_Window
        Separator_Specifications_Window
        Overview_of_AFT_Arrow_4_0
        Poor_Compressor_Fan_Curve_Fits
        Gas_Accumulator_Specifications_Window
        Suggest_Compressor_Fan_Window
        Liquid_Accumulator_Specifications_Window
        Surge_Tank_Specifications_Window
        Vacuum_Breaker_Valve_Specifications_Window
        Steady_Solution_Control
        Weir_Specifications_Window
        Turbine_Specifications_Window
        Interstage_Bleed_Pump
        Pump_Acceleration_Head
        Design_Alerts
        Multi_Condition_Events
        Excel_Export_Manager
        Buried_Pipes
        REFPROP_Mixtures_Liquid
        REFPROP_Mixtures_Gas
        Connected_Pipe_Material_Databases
        Convective_Heat_Transfer

        Walk_Through_Example

        Simulated_Performance_Curve
        Pump_Flow_Behavior

        Transient_Data
        Total_Rotating_Inert
        FourQuad_Selection
        FourQuad_Reference_Point
        FourQuad_Raw_Data
        FourQuad_Data_Suggestion

        Chempak_Technical_Information

        Waterhammer_Assistant

        Optimization_Summary_Window
        Section_Pipes
        Pipe_Optimization_Parameters_Window
        Output_File_Time_Frame
        Pump_Optimization_Parameters_Window
        Combining_Pipes
        Control_Valve_Optimization_Parameters_Window
        Exporting_Force_Data
        General_Junction_Optimization_Parameters_Window
        Including_Friction_And_Momentum
        Optimization_Control_Window
        WarningsAboutForceCalculations
        SpecificSpeedInformation
        Flange_Database
        Diameter_Window
        Advanced_Optimization_Control_window
        Link_Selected_Pipes
        Pipe_Size_Range_Set_Definition
        Pipe_Linking_Definition
        Dependent_Design_Case_Definition
        Maximum_Cost_Group_Definition
        Constraint_Set_Definition
        Optimizing_Duct_Systems
        Optimization_Assistant
        Superfile_Features
        Add_Duct_Sizes

        ''' <summary>
        ''' 172 is again the position this member would get implicitly after Add_Duct_Sizes at 171,
        ''' so today the explicit value changes nothing; adding a member between here and the value
        ''' 81 would move Add_Duct_Sizes to 172 and make it share a value with this member.
        ''' </summary>
        Kbase_Build_Window = 172
        Kbase_Edit_Window
        Kbase_Read_Window
        Kbase_Delete_Window
        Cost_Database_Window
        Scale_Tables
        Using_Cost_Databases
        Cost_Database_Overview
        Maximum_Cost_Group
        Aspen_Icarus_Kbase
        Cost_Application_Manager
        Transient_Control_Window

        Examples_Overview
        Goal_Seek_and_Control_Adjustments
        Goal_Seek_and_Control_Manager
        Estimating_M_From_Recorded_Data
        Solids_Databases
        System_Properties_with_NSL
        System_Properties_ATKF_Info
        Reference_Density
        Quick_Graph_Formatting
        Detailed_Graph_Formatting
        Reference_Inlet_Conditions

        Module_Overview

        Effect_of_Pipe_Sectioning_on_Transient_Run_Times
        Estimating_Swing_Check_Valve_Inertia
        Estimating_Swing_Check_Valve_Submerged_Weight
        CheckValve_DecelerationData

        '------------------------------
        ' Page added 5/17/2013
        '------------------------------------------------------------------
        ' This page was added to coincide with the new ScrollText format
        '------------------------------------------------------------------
        Bend_3_K
        GIS_Import
        Bend_EquivLen 'Revised page 10607 to include two new help topic titles.
        UserOptions_WaterHammer
        Defining_Force_Sets

        UserOptions_Units
        UserOptions_WorkSpace
        UserOptions_Parameters
        Caesar_Import
        PCF_Import
        EPA_Import

        Goal_Seek_And_Control_Inconsistencies
        Combine_Split_Pipes

        UserOptions_NFPA

        PFAPanel_UC_Help_Button
        Pulsation_Setup_Window
        PFA_Section_Pipes
        '----------------------------------
        ' ANS - Automatic Pipe Sizing Tool 
        '----------------------------------
        ANS_Introduction
        Sizing_Level
        Objective_Fundamentals
        Cost_Overview
        Initial_and_Recurring_Costs
        Sizing_Objective_Panel
        Automatically_Selected_Pipe_Size
        Cost_Report
        Common_Size_Group
        Size_Cost_Assignments_Panel
        Candidate_Set_Fundamentals
        Candidate_Set_Panel
        Design_Requirement_Fundamentals
        Boundaries_vs_Design_Requirements
        Design_Requirement_Panel
        Engineering_Database
        Assign_Cost_Databases_Panel
        Discrete_vs_Continuous_Fundamentals
        Search_Methods
        Sizing_Method_Panel
        Dependent_Design_Cases_Panel

        ''' <summary>
        ''' Below the last explicit value, order only decides each member's number, counted on from
        ''' 172; lookups from the XML go by name, so reordering these members changes no page as
        ''' long as no two names end up with the same value.
        ''' </summary>
        Model_Diagnostic_Window
        Scenario_Comparison_Tool
        ' PSIM ------------------------------------
        Reference_Pressures_Anchor

        '-------------------------------
        ' User Options -----------------------
        UserOptions_Overview
        UserOptions_Files
        UserOptions_Sizing_Preferences

        '---------------------------------------
        ' Print Format --------------------------
        '---------------------------------------
        Print_Format_Export_File_Menu
        Print_Format_Content_Tools_Menu


    End Enum
End Module
