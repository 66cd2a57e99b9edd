Option Strict Off
Option Explicit On 
''' <summary>
''' Holds one output parameter's identity, texts, units and display state. The header text is stored
''' once, and each header property adds units to it at read time.
''' </summary>
Friend Class COutputParam
    '
    '--------------------------------------------------------------------------------
    'Purpose: Contains the controls for a VA2000 parameter.
    '--------------------------------------------------------------------------------
    '
    '     VA2000 index used in Outputs table.
    Friend ID As Integer
    Friend ObjType As Integer  'Object type
    Friend AppDefault As Integer    'Application Associated with this output type
    Friend CanBeSorted As Boolean
    Friend InputType As Boolean        'signifies entry by keypad
    Friend TextOnlyOutput As Boolean     'takes text entry only - no conversions to numeric values
    Friend OutputGroup As Integer   'Unique Output Group value as appears in Output Table
    Public JctType As Integer        'type of Junction
    Friend ArchiveTransient As OUTPUT.archivelevelEnum
    'options in all lower case indicates localization is ok
    '5 options are available now for special turn options
    Friend SpecialOptions As Integer
    Friend OutputCtrlName As String 'name assigned to Output Control
    Friend VRText As String 'Variants and Runs Text used for Variants and Runs
    Friend Description As String 'Description of Variants in DB... not very informative
    Friend OutputCtrlNameENGLISH As String
    Friend HeaderTextENGLISH As String 'HeaderText used for output grid etc.
    Friend VRTextENGLISH As String
    Friend DescriptionTextENGLISH As String
    Friend UsesUnits As Boolean
    Friend UnitType As Integer
    '        ' -----------------------------
    ''        ' Page: 1
    '        '------------------------------
    '    ' Control Array Name: outOutput
    '        'Index : Physical Parameter (DB: Outputs)
    '        'Name :outOutput
    '        'Datasource :Access
    '        'Label : values from the Outputs table.
    '        'ToolTip : Descriptions from Outputs table.
    '        '
    '        '** Output Function: SetOutputsList **
    '        '
    '        ' -------------------------------------------------
    '        ' Page:2 (Cycle/Lanes/Displays)
    '        '--------------------------------------------------
    '    ' Control Array Name: outNotUsed
    '        'Index: Physical Parameter (DB: Outputs)
    'Visible : Depends on On/Off Setting.
    'Enabled : Depends on if this parameter is on the output list.
    '
    'Name ='outNotUsed'
    '   Datasource: Access
    '       Label : From Outputs table
    '    ToolTip  : from Outputs table
    '
    '** Output Function: SetOutputsList **
    '
    Friend DisplayStatus As Integer  'Currently On list (=-1) or Not on list(=0)
    Friend Selected As Boolean   'Indicates highlighted for adding to outputs when dbl clicked
    '
    Private mvarHeaderText As String
    ''' <summary>
    ''' Units go on their own line in parentheses, and only when UnitsExist accepts them. For
    ''' example, header "Delay" with units "s" gives "Delay", a line break, then "(s)". In EXE_Mode,
    ''' errors are skipped and execution continues.
    ''' </summary>
    Default Friend ReadOnly Property HeaderText(ByVal LocalUnits As String) As String
        Get
        '--------------------------------------------------------------------------------
        If EXE_Mode Then On Error Resume Next
        '
        If UnitsExist(LocalUnits) Then
            HeaderText = mvarHeaderText & vbCrLf & "(" & LocalUnits & ")"
        Else
            HeaderText = mvarHeaderText
        End If
        End Get
    End Property

    Friend Sub SetHeaderText(ByRef vdata As String)
        '--------------------------------------------------------------------------------
        mvarHeaderText = vdata
    End Sub

    ''' <summary>
    ''' Returns the stored header exactly as SetHeaderText set it, never with units.
    ''' </summary>
    Friend ReadOnly Property HeaderNoUnits() As String
        Get
            '----------------------------------------------------------------------------
            HeaderNoUnits = mvarHeaderText
        End Get
    End Property

    ''' <summary>
    ''' Same rule as HeaderText, but a blank line separates text and units. With units this gives
    ''' three lines: text, empty line, "(units)".
    ''' </summary>
    Friend ReadOnly Property HeaderText2LineFeeds(ByVal LocalUnits As String) As String
        '17 chars
        '--------------------------------------------------------------------------------
        Get
            If EXE_Mode Then On Error Resume Next
            '
            If UnitsExist(LocalUnits) Then
                HeaderText2LineFeeds = mvarHeaderText & vbCrLf & vbCrLf & "(" & LocalUnits & ")"
            Else
                HeaderText2LineFeeds = mvarHeaderText
            End If
        End Get
    End Property

    Friend ReadOnly Property HeaderText3Lines(ByVal LocalUnits As String) As String
        '15 chars
        '--------------------------------------------------------------------------------
        Get
            If EXE_Mode Then On Error Resume Next
            '
            Dim line2, line3 As String
            ' The header text is split over two lines so that, with units added, the result fits
            ' three lines.
            SplitTextInTwo(mvarHeaderText, line2, line3)
            If UnitsExist(LocalUnits) Then
                ' Without units, only the two split lines are returned and no empty third line is
                ' added.
                HeaderText3Lines = line2 & vbCrLf & line3 & vbCrLf & "(" & LocalUnits & ")"
            Else
                HeaderText3Lines = line2 & vbCrLf & line3
            End If
        End Get
    End Property
End Class
