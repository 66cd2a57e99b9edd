' Keeps the visual report settings in one structure whose arrays need no explicit setup call. Each
' array-valued property reads its backing field and, when that field is Nothing, calls Initialize.
' Initialize builds every missing array at its default size, then sizes the design requirement
' arrays from the Optimization managers' constraint set counts through ResizeDRArrays and
' ResizeDR. The three Get...GroupArray functions map a VisualOptionsForm parameter group to its
' count, ID or units array, so callers reach any group through one path. CopyMeFrom gives this
' variable its own copies of another variable's settings.
Option Strict Off
Option Explicit On

Partial Module GRAPHICS

    ''' <summary>
    ''' The visual report settings (GRAPHICS.VisualOutput, and the copies the scenarios keep): for the
    ''' input, steady output and transient output images (index 0, 1, 2 of the per-image arrays) the
    ''' parameters shown for each kind of object with their units, the design requirements shown,
    ''' the colour maps and parameter filter; and the display, legend, title and animation options.
    ''' Parameter lists are one-based. A structure, so a variable of it holds its own copy; its arrays
    ''' are made on first use (or by Initialize).
    ''' </summary>
    Friend Structure VisualPrefInfo

        ''' <summary>
        ''' Upper bound, not count, of the first dimension of every per-image array: ReDim
        ''' x(NumVRImages) gives indexes 0, 1 and 2, one for each of the three images.
        ''' </summary>
        Friend Const NumVRImages As Integer = 2
        ''' <summary>
        ''' Upper bound of the second dimension of the parameter ID and units arrays. ReDim
        ''' x(NumVRImages, MaxVRGroupParams) makes 3 × 201 elements; with one-based lists, positions
        ''' 1 to 200 can hold entries and column 0 is allocated as well.
        ''' </summary>
        Friend Const MaxVRGroupParams As Integer = 200

        ''' <summary>
        ''' The public value fields from here to VRTitleY have no lazy setup: in a new variable they
        ''' start as False, 0, Nothing or an empty PointF or Color. CopyMeFrom assigns each one by
        ''' name, so a field added here is not copied unless a matching line is added there too.
        ''' </summary>
        Friend AnimateAutoScale As Boolean
        Friend AnimateDataType As Integer
        Friend AnimateJunctionLines As Integer
        Friend AnimateJunctionSize As Integer
        ''' <summary>
        ''' PointF here and Color at VRBackColor are structures, so assignment copies their values,
        ''' unlike the Font fields below.
        ''' </summary>
        Friend AnimateLabelScaleLocation As System.Drawing.PointF
        Friend AnimateLabelTimeLocation As System.Drawing.PointF
        Friend AnimateOn As Boolean
        Friend AnimateParameter As Integer
        Friend AnimateParameterUnits As String
        Friend AnimatePipeThickness As Integer
        Friend AnimateScaleMax As Double
        Friend AnimateScaleMin As Double
        Friend AnimateShowBorders As Boolean
        Friend AnimateShowSmoothColors As Boolean
        Friend AnimateUseInvertedScale As Boolean
        Friend AutoRefresh As Integer
        Friend CurrentVRImage As Integer
        Friend Digits As Integer
        ''' <summary>
        ''' Fonts are reference types, so assigning one (as CopyMeFrom does) makes two settings
        ''' variables share a single Font object rather than hold two.
        ''' </summary>
        Friend Font As System.Drawing.Font
        Friend LegendFont As System.Drawing.Font
        Friend TitleFont As System.Drawing.Font
        Friend MaxVRImages As Integer
        Friend ShowBackgroundPicture As Integer
        Friend ShowComment As Integer
        Friend ShowFilename As Integer
        Friend ShowGrid As Integer
        Friend ShowLegend As Boolean
        Friend ShowOnFirstPipe As Integer
        Friend ShowScenarioName As Integer
        Friend ShowTime As Integer
        Friend ShowTitle As Integer
        Friend ShowUnits As Boolean
        Friend ShowWkspcSymbols As Integer
        Friend UseClosedStyle As Integer
        Friend UseClosedSymbols As Integer
        Friend VRBackColor As System.Drawing.Color
        Friend VRColorMapOptions As Integer
        Friend VRLegendX As Integer
        Friend VRLegendY As Integer
        Friend VRShowLinkedPipes As Integer
        Friend VRTitleX As Integer
        Friend VRTitleY As Integer
        ''' <summary>
        ''' Backing fields for the property pairs below. All of them start as Nothing, including
        ''' after a plain Dim of the structure, and are filled either by the first read of their
        ''' property or by Initialize.
        ''' </summary>
        Private mvarAnimatePipeTagsDisabled As List(Of Integer)
        ''' <summary>
        ''' One element per image, indexed 0 to NumVRImages, made by Initialize with every element
        ''' 0.
        ''' </summary>
        Private mvarVRColorMapAbs() As Integer
        Private mvarVRColorMapParam() As Integer
        Private mvarVRColorMaps() As Integer
        Private mvarVRParamFilter() As Integer
        ''' <summary>
        ''' Per-image counts of the entries in use in the matching parameter list; NumTotalParams
        ''' adds these up for one image.
        ''' </summary>
        Private mvarNumPipeParams() As Integer
        Private mvarNumPipeSlurryParams() As Integer
        Private mvarNumPipeSizingParams() As Integer
        Private mvarNumJctParams() As Integer
        Private mvarNumPumpParams() As Integer
        Private mvarNumHEXParams() As Integer
        Private mvarNumValveParams() As Integer
        Private mvarNumReservoirParams() As Integer
        Private mvarNumForceParams() As Integer
        ''' <summary>
        ''' Per-image counts for the design requirement lists; ResizeDRArrays changes the sizes of
        ''' those lists but leaves these counts as they are.
        ''' </summary>
        Private mvarNumPipeDesignRequirements() As Integer
        Private mvarNumJctDesignRequirements() As Integer
        Private mvarNumPumpDesignRequirements() As Integer
        Private mvarNumValveDesignRequirements() As Integer
        Private mvarVRCtrlOpened() As Boolean
        ''' <summary>
        ''' Per-image units strings; Initialize sets every element that is still Nothing to "None".
        ''' </summary>
        Private mvarVRColorMapUnits() As String
        ''' <summary>
        ''' Parameter ID lists indexed (image, position), 3 × 201 once made by Initialize, with the
        ''' number of positions in use held in the matching Num...Params array.
        ''' </summary>
        Private mvarPipeParameters(,) As Integer
        Private mvarPipeSlurryParameters(,) As Integer
        Private mvarPipeSizingParameters(,) As Integer
        Private mvarJctParameters(,) As Integer
        Private mvarPumpParameters(,) As Integer
        Private mvarHEXParameters(,) As Integer
        Private mvarValveParameters(,) As Integer
        Private mvarReservoirParameters(,) As Integer
        Private mvarForceParameters(,) As Integer
        ''' <summary>
        ''' Units strings of the same shape as the parameter ID arrays above, and the group
        ''' functions map each group to one array of each kind; Initialize fills every element,
        ''' column 0 included, with "None".
        ''' </summary>
        Private mvarPipeUnits(,) As String
        Private mvarPipeSlurryUnits(,) As String
        Private mvarPipeSizingUnits(,) As String
        Private mvarJctUnits(,) As String
        Private mvarPumpUnits(,) As String
        Private mvarHEXUnits(,) As String
        Private mvarValveUnits(,) As String
        Private mvarReservoirUnits(,) As String
        Private mvarForceUnits(,) As String
        ''' <summary>
        ''' Design requirement lists indexed (image, constraint set); their second dimension follows
        ''' the constraint set count of the matching Optimization manager, not MaxVRGroupParams.
        ''' </summary>
        Private mvarPipeDesignRequirements(,) As Integer
        Private mvarJctDesignRequirements(,) As Integer
        Private mvarPumpDesignRequirements(,) As Integer
        Private mvarValveDesignRequirements(,) As Integer
        ''' <summary>
        ''' Colour map arrays indexed (image, slot). Initialize makes only slot 0 for each image.
        ''' Because the fields are private, any larger map has to be assigned through the setter.
        ''' </summary>
        Private mvarVRColorMapValue(,) As Single
        Private mvarVRColorMapOper(,) As Integer
        Private mvarVRColorMapColor(,) As Integer

        ''' <summary>
        ''' Made on first read, so callers can Add to the result without a null check; Initialize
        ''' also makes it if it is missing.
        ''' </summary>
        Friend Property AnimatePipeTagsDisabled() As List(Of Integer)
            Get
                If mvarAnimatePipeTagsDisabled Is Nothing Then mvarAnimatePipeTagsDisabled = New List(Of Integer)
                Return mvarAnimatePipeTagsDisabled
            End Get
            Set(ByVal value As List(Of Integer))
                ' Assigning Nothing is allowed: the next read makes a new empty list. The list
                ' passed in is stored, not copied, so the caller and this structure share it.
                mvarAnimatePipeTagsDisabled = value
            End Set
        End Property

        ''' <summary>
        ''' Every array property below follows this pattern. A read of a Nothing field calls
        ''' Initialize, which fills all missing arrays at once and resizes the design requirement
        ''' arrays, not just this one. It acts on the variable the property is read through, so a
        ''' read on a temporary copy of the structure leaves the original unfilled.
        ''' </summary>
        Friend Property VRColorMapAbs() As Integer()
            Get
                If mvarVRColorMapAbs Is Nothing Then Initialize()
                Return mvarVRColorMapAbs
            End Get
            Set(ByVal value As Integer())
                ' The array is stored as given, with no size check against NumVRImages. The caller
                ' keeps a reference to the same array, and assigning Nothing makes the next read
                ' rebuild a default one.
                mvarVRColorMapAbs = value
            End Set
        End Property

        Friend Property VRColorMapParam() As Integer()
            Get
                If mvarVRColorMapParam Is Nothing Then Initialize()
                Return mvarVRColorMapParam
            End Get
            Set(ByVal value As Integer())
                mvarVRColorMapParam = value
            End Set
        End Property

        Friend Property VRColorMaps() As Integer()
            Get
                If mvarVRColorMaps Is Nothing Then Initialize()
                Return mvarVRColorMaps
            End Get
            Set(ByVal value As Integer())
                mvarVRColorMaps = value
            End Set
        End Property

        Friend Property VRParamFilter() As Integer()
            Get
                If mvarVRParamFilter Is Nothing Then Initialize()
                Return mvarVRParamFilter
            End Get
            Set(ByVal value As Integer())
                mvarVRParamFilter = value
            End Set
        End Property

        ''' <summary>
        ''' Index with an image number 0 to NumVRImages; any other index throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Friend Property NumPipeParams() As Integer()
            Get
                If mvarNumPipeParams Is Nothing Then Initialize()
                Return mvarNumPipeParams
            End Get
            Set(ByVal value As Integer())
                mvarNumPipeParams = value
            End Set
        End Property

        ''' <summary>
        ''' GetVRNumGroupArray hands out this same array for both the steady and the transient
        ''' slurry groups.
        ''' </summary>
        Friend Property NumPipeSlurryParams() As Integer()
            Get
                If mvarNumPipeSlurryParams Is Nothing Then Initialize()
                Return mvarNumPipeSlurryParams
            End Get
            Set(ByVal value As Integer())
                mvarNumPipeSlurryParams = value
            End Set
        End Property

        ''' <summary>
        ''' Only the single pipe sizing group member maps to this count array.
        ''' </summary>
        Friend Property NumPipeSizingParams() As Integer()
            Get
                If mvarNumPipeSizingParams Is Nothing Then Initialize()
                Return mvarNumPipeSizingParams
            End Get
            Set(ByVal value As Integer())
                mvarNumPipeSizingParams = value
            End Set
        End Property

        Friend Property NumJctParams() As Integer()
            Get
                If mvarNumJctParams Is Nothing Then Initialize()
                Return mvarNumJctParams
            End Get
            Set(ByVal value As Integer())
                mvarNumJctParams = value
            End Set
        End Property

        Friend Property NumPumpParams() As Integer()
            Get
                If mvarNumPumpParams Is Nothing Then Initialize()
                Return mvarNumPumpParams
            End Get
            Set(ByVal value As Integer())
                mvarNumPumpParams = value
            End Set
        End Property

        Friend Property NumHEXParams() As Integer()
            Get
                If mvarNumHEXParams Is Nothing Then Initialize()
                Return mvarNumHEXParams
            End Get
            Set(ByVal value As Integer())
                mvarNumHEXParams = value
            End Set
        End Property

        Friend Property NumValveParams() As Integer()
            Get
                If mvarNumValveParams Is Nothing Then Initialize()
                Return mvarNumValveParams
            End Get
            Set(ByVal value As Integer())
                mvarNumValveParams = value
            End Set
        End Property

        Friend Property NumReservoirParams() As Integer()
            Get
                If mvarNumReservoirParams Is Nothing Then Initialize()
                Return mvarNumReservoirParams
            End Get
            Set(ByVal value As Integer())
                mvarNumReservoirParams = value
            End Set
        End Property

        ''' <summary>
        ''' Forces have one group member only, so the image index alone decides which of the
        ''' per-image counts is used.
        ''' </summary>
        Friend Property NumForceParams() As Integer()
            Get
                If mvarNumForceParams Is Nothing Then Initialize()
                Return mvarNumForceParams
            End Get
            Set(ByVal value As Integer())
                mvarNumForceParams = value
            End Set
        End Property

        Friend Property NumPipeDesignRequirements() As Integer()
            Get
                If mvarNumPipeDesignRequirements Is Nothing Then Initialize()
                Return mvarNumPipeDesignRequirements
            End Get
            Set(ByVal value As Integer())
                mvarNumPipeDesignRequirements = value
            End Set
        End Property

        Friend Property NumJctDesignRequirements() As Integer()
            Get
                If mvarNumJctDesignRequirements Is Nothing Then Initialize()
                Return mvarNumJctDesignRequirements
            End Get
            Set(ByVal value As Integer())
                mvarNumJctDesignRequirements = value
            End Set
        End Property

        Friend Property NumPumpDesignRequirements() As Integer()
            Get
                If mvarNumPumpDesignRequirements Is Nothing Then Initialize()
                Return mvarNumPumpDesignRequirements
            End Get
            Set(ByVal value As Integer())
                mvarNumPumpDesignRequirements = value
            End Set
        End Property

        Friend Property NumValveDesignRequirements() As Integer()
            Get
                If mvarNumValveDesignRequirements Is Nothing Then Initialize()
                Return mvarNumValveDesignRequirements
            End Get
            Set(ByVal value As Integer())
                mvarNumValveDesignRequirements = value
            End Set
        End Property

        Friend Property VRCtrlOpened() As Boolean()
            Get
                If mvarVRCtrlOpened Is Nothing Then Initialize()
                Return mvarVRCtrlOpened
            End Get
            Set(ByVal value As Boolean())
                mvarVRCtrlOpened = value
            End Set
        End Property

        ''' <summary>
        ''' When Initialize runs it also replaces any Nothing element with "None". An element a
        ''' caller later sets to Nothing is only turned back into "None" the next time Initialize
        ''' runs.
        ''' </summary>
        Friend Property VRColorMapUnits() As String()
            Get
                If mvarVRColorMapUnits Is Nothing Then Initialize()
                Return mvarVRColorMapUnits
            End Get
            Set(ByVal value As String())
                mvarVRColorMapUnits = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the live array, not a copy: writing PipeParameters(i, j) through this property
        ''' changes this structure's list directly.
        ''' </summary>
        Friend Property PipeParameters() As Integer(,)
            Get
                If mvarPipeParameters Is Nothing Then Initialize()
                Return mvarPipeParameters
            End Get
            Set(ByVal value As Integer(,))
                mvarPipeParameters = value
            End Set
        End Property

        Friend Property PipeSlurryParameters() As Integer(,)
            Get
                If mvarPipeSlurryParameters Is Nothing Then Initialize()
                Return mvarPipeSlurryParameters
            End Get
            Set(ByVal value As Integer(,))
                mvarPipeSlurryParameters = value
            End Set
        End Property

        Friend Property PipeSizingParameters() As Integer(,)
            Get
                If mvarPipeSizingParameters Is Nothing Then Initialize()
                Return mvarPipeSizingParameters
            End Get
            Set(ByVal value As Integer(,))
                mvarPipeSizingParameters = value
            End Set
        End Property

        Friend Property JctParameters() As Integer(,)
            Get
                If mvarJctParameters Is Nothing Then Initialize()
                Return mvarJctParameters
            End Get
            Set(ByVal value As Integer(,))
                mvarJctParameters = value
            End Set
        End Property

        Friend Property PumpParameters() As Integer(,)
            Get
                If mvarPumpParameters Is Nothing Then Initialize()
                Return mvarPumpParameters
            End Get
            Set(ByVal value As Integer(,))
                mvarPumpParameters = value
            End Set
        End Property

        ''' <summary>
        ''' HEXParameters and HEXUnits serve both Hex group members, the summary one and the
        ''' transient one.
        ''' </summary>
        Friend Property HEXParameters() As Integer(,)
            Get
                If mvarHEXParameters Is Nothing Then Initialize()
                Return mvarHEXParameters
            End Get
            Set(ByVal value As Integer(,))
                mvarHEXParameters = value
            End Set
        End Property

        Friend Property ValveParameters() As Integer(,)
            Get
                If mvarValveParameters Is Nothing Then Initialize()
                Return mvarValveParameters
            End Get
            Set(ByVal value As Integer(,))
                mvarValveParameters = value
            End Set
        End Property

        Friend Property ReservoirParameters() As Integer(,)
            Get
                If mvarReservoirParameters Is Nothing Then Initialize()
                Return mvarReservoirParameters
            End Get
            Set(ByVal value As Integer(,))
                mvarReservoirParameters = value
            End Set
        End Property

        Friend Property ForceParameters() As Integer(,)
            Get
                If mvarForceParameters Is Nothing Then Initialize()
                Return mvarForceParameters
            End Get
            Set(ByVal value As Integer(,))
                mvarForceParameters = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the parameter ID arrays, whose new elements are 0, the units elements start as
        ''' "None" when Initialize makes the array.
        ''' </summary>
        Friend Property PipeUnits() As String(,)
            Get
                If mvarPipeUnits Is Nothing Then Initialize()
                Return mvarPipeUnits
            End Get
            Set(ByVal value As String(,))
                mvarPipeUnits = value
            End Set
        End Property

        Friend Property PipeSlurryUnits() As String(,)
            Get
                If mvarPipeSlurryUnits Is Nothing Then Initialize()
                Return mvarPipeSlurryUnits
            End Get
            Set(ByVal value As String(,))
                mvarPipeSlurryUnits = value
            End Set
        End Property

        Friend Property PipeSizingUnits() As String(,)
            Get
                If mvarPipeSizingUnits Is Nothing Then Initialize()
                Return mvarPipeSizingUnits
            End Get
            Set(ByVal value As String(,))
                mvarPipeSizingUnits = value
            End Set
        End Property

        Friend Property JctUnits() As String(,)
            Get
                If mvarJctUnits Is Nothing Then Initialize()
                Return mvarJctUnits
            End Get
            Set(ByVal value As String(,))
                mvarJctUnits = value
            End Set
        End Property

        Friend Property PumpUnits() As String(,)
            Get
                If mvarPumpUnits Is Nothing Then Initialize()
                Return mvarPumpUnits
            End Get
            Set(ByVal value As String(,))
                mvarPumpUnits = value
            End Set
        End Property

        Friend Property HEXUnits() As String(,)
            Get
                If mvarHEXUnits Is Nothing Then Initialize()
                Return mvarHEXUnits
            End Get
            Set(ByVal value As String(,))
                mvarHEXUnits = value
            End Set
        End Property

        Friend Property ValveUnits() As String(,)
            Get
                If mvarValveUnits Is Nothing Then Initialize()
                Return mvarValveUnits
            End Get
            Set(ByVal value As String(,))
                mvarValveUnits = value
            End Set
        End Property

        Friend Property ReservoirUnits() As String(,)
            Get
                If mvarReservoirUnits Is Nothing Then Initialize()
                Return mvarReservoirUnits
            End Get
            Set(ByVal value As String(,))
                mvarReservoirUnits = value
            End Set
        End Property

        Friend Property ForceUnits() As String(,)
            Get
                If mvarForceUnits Is Nothing Then Initialize()
                Return mvarForceUnits
            End Get
            Set(ByVal value As String(,))
                mvarForceUnits = value
            End Set
        End Property

        ''' <summary>
        ''' ResizeDRArrays, which every Initialize call runs, replaces this array with a newly made
        ''' one. A reference obtained earlier then no longer sees later changes, and changes made
        ''' through it no longer reach this structure.
        ''' </summary>
        Friend Property PipeDesignRequirements() As Integer(,)
            Get
                If mvarPipeDesignRequirements Is Nothing Then Initialize()
                Return mvarPipeDesignRequirements
            End Get
            Set(ByVal value As Integer(,))
                mvarPipeDesignRequirements = value
            End Set
        End Property

        Friend Property JctDesignRequirements() As Integer(,)
            Get
                If mvarJctDesignRequirements Is Nothing Then Initialize()
                Return mvarJctDesignRequirements
            End Get
            Set(ByVal value As Integer(,))
                mvarJctDesignRequirements = value
            End Set
        End Property

        Friend Property PumpDesignRequirements() As Integer(,)
            Get
                If mvarPumpDesignRequirements Is Nothing Then Initialize()
                Return mvarPumpDesignRequirements
            End Get
            Set(ByVal value As Integer(,))
                mvarPumpDesignRequirements = value
            End Set
        End Property

        Friend Property ValveDesignRequirements() As Integer(,)
            Get
                If mvarValveDesignRequirements Is Nothing Then Initialize()
                Return mvarValveDesignRequirements
            End Get
            Set(ByVal value As Integer(,))
                mvarValveDesignRequirements = value
            End Set
        End Property

        ''' <summary>
        ''' Holds only slot 0 per image until a larger array is set; Initialize sizes VRColorMapOper
        ''' and VRColorMapColor the same way.
        ''' </summary>
        Friend Property VRColorMapValue() As Single(,)
            Get
                If mvarVRColorMapValue Is Nothing Then Initialize()
                Return mvarVRColorMapValue
            End Get
            Set(ByVal value As Single(,))
                mvarVRColorMapValue = value
            End Set
        End Property

        Friend Property VRColorMapOper() As Integer(,)
            Get
                If mvarVRColorMapOper Is Nothing Then Initialize()
                Return mvarVRColorMapOper
            End Get
            Set(ByVal value As Integer(,))
                mvarVRColorMapOper = value
            End Set
        End Property

        Friend Property VRColorMapColor() As Integer(,)
            Get
                If mvarVRColorMapColor Is Nothing Then Initialize()
                Return mvarVRColorMapColor
            End Get
            Set(ByVal value As Integer(,))
                mvarVRColorMapColor = value
            End Set
        End Property

        ''' <summary>
        ''' Makes every array that is not there yet: the per-image arrays for the three images, the
        ''' parameter lists for MaxVRGroupParams parameters (units "None"), the design requirement
        ''' lists for the constraint sets (ResizeDRArrays) and one colour map slot.
        ''' </summary>
        Friend Sub Initialize()
            ' Each array is made only when its field is Nothing, so calling this again keeps every
            ' setting already present; only the units default loop and the design requirement
            ' resize below act on every call.
            Dim i As Integer, j As Integer
            ' Per-image arrays of NumVRImages + 1 = 3 elements, holding 0, False or Nothing until
            ' set.
            If mvarVRColorMapAbs Is Nothing Then ReDim mvarVRColorMapAbs(NumVRImages)
            If mvarVRColorMapParam Is Nothing Then ReDim mvarVRColorMapParam(NumVRImages)
            If mvarVRColorMaps Is Nothing Then ReDim mvarVRColorMaps(NumVRImages)
            If mvarVRParamFilter Is Nothing Then ReDim mvarVRParamFilter(NumVRImages)
            If mvarNumPipeParams Is Nothing Then ReDim mvarNumPipeParams(NumVRImages)
            If mvarNumPipeSlurryParams Is Nothing Then ReDim mvarNumPipeSlurryParams(NumVRImages)
            If mvarNumPipeSizingParams Is Nothing Then ReDim mvarNumPipeSizingParams(NumVRImages)
            If mvarNumJctParams Is Nothing Then ReDim mvarNumJctParams(NumVRImages)
            If mvarNumPumpParams Is Nothing Then ReDim mvarNumPumpParams(NumVRImages)
            If mvarNumHEXParams Is Nothing Then ReDim mvarNumHEXParams(NumVRImages)
            If mvarNumValveParams Is Nothing Then ReDim mvarNumValveParams(NumVRImages)
            If mvarNumReservoirParams Is Nothing Then ReDim mvarNumReservoirParams(NumVRImages)
            If mvarNumForceParams Is Nothing Then ReDim mvarNumForceParams(NumVRImages)
            If mvarNumPipeDesignRequirements Is Nothing Then ReDim mvarNumPipeDesignRequirements(NumVRImages)
            If mvarNumJctDesignRequirements Is Nothing Then ReDim mvarNumJctDesignRequirements(NumVRImages)
            If mvarNumPumpDesignRequirements Is Nothing Then ReDim mvarNumPumpDesignRequirements(NumVRImages)
            If mvarNumValveDesignRequirements Is Nothing Then ReDim mvarNumValveDesignRequirements(NumVRImages)
            If mvarVRCtrlOpened Is Nothing Then ReDim mvarVRCtrlOpened(NumVRImages)
            If mvarVRColorMapUnits Is Nothing Then ReDim mvarVRColorMapUnits(NumVRImages)
            For i = 0 To NumVRImages
                ' This loop runs whether or not the array was just made, so it also fills elements
                ' that a caller set to Nothing in an existing array.
                If mvarVRColorMapUnits(i) Is Nothing Then mvarVRColorMapUnits(i) = "None"
            Next
            ' New Integer elements are 0, and the per-image counts made above are 0 as well.
            If mvarPipeParameters Is Nothing Then ReDim mvarPipeParameters(NumVRImages, MaxVRGroupParams)
            If mvarPipeSlurryParameters Is Nothing Then ReDim mvarPipeSlurryParameters(NumVRImages, MaxVRGroupParams)
            If mvarPipeSizingParameters Is Nothing Then ReDim mvarPipeSizingParameters(NumVRImages, MaxVRGroupParams)
            If mvarJctParameters Is Nothing Then ReDim mvarJctParameters(NumVRImages, MaxVRGroupParams)
            If mvarPumpParameters Is Nothing Then ReDim mvarPumpParameters(NumVRImages, MaxVRGroupParams)
            If mvarHEXParameters Is Nothing Then ReDim mvarHEXParameters(NumVRImages, MaxVRGroupParams)
            If mvarValveParameters Is Nothing Then ReDim mvarValveParameters(NumVRImages, MaxVRGroupParams)
            If mvarReservoirParameters Is Nothing Then ReDim mvarReservoirParameters(NumVRImages, MaxVRGroupParams)
            If mvarForceParameters Is Nothing Then ReDim mvarForceParameters(NumVRImages, MaxVRGroupParams)
            ' The units loop sits inside the If, so a units array that already exists keeps its
            ' strings and only a newly made one is filled with "None".
            If mvarPipeUnits Is Nothing Then
                ReDim mvarPipeUnits(NumVRImages, MaxVRGroupParams)
                ' The nested loops cover i from 0 to 2 and j from 0 to 200, writing 603 strings
                ' per array.
                For i = 0 To NumVRImages : For j = 0 To MaxVRGroupParams : mvarPipeUnits(i, j) = "None" : Next : Next
            End If
            If mvarPipeSlurryUnits Is Nothing Then
                ReDim mvarPipeSlurryUnits(NumVRImages, MaxVRGroupParams)
                For i = 0 To NumVRImages : For j = 0 To MaxVRGroupParams : mvarPipeSlurryUnits(i, j) = "None" : Next : Next
            End If
            If mvarPipeSizingUnits Is Nothing Then
                ReDim mvarPipeSizingUnits(NumVRImages, MaxVRGroupParams)
                For i = 0 To NumVRImages : For j = 0 To MaxVRGroupParams : mvarPipeSizingUnits(i, j) = "None" : Next : Next
            End If
            If mvarJctUnits Is Nothing Then
                ReDim mvarJctUnits(NumVRImages, MaxVRGroupParams)
                For i = 0 To NumVRImages : For j = 0 To MaxVRGroupParams : mvarJctUnits(i, j) = "None" : Next : Next
            End If
            If mvarPumpUnits Is Nothing Then
                ReDim mvarPumpUnits(NumVRImages, MaxVRGroupParams)
                For i = 0 To NumVRImages : For j = 0 To MaxVRGroupParams : mvarPumpUnits(i, j) = "None" : Next : Next
            End If
            If mvarHEXUnits Is Nothing Then
                ReDim mvarHEXUnits(NumVRImages, MaxVRGroupParams)
                For i = 0 To NumVRImages : For j = 0 To MaxVRGroupParams : mvarHEXUnits(i, j) = "None" : Next : Next
            End If
            If mvarValveUnits Is Nothing Then
                ReDim mvarValveUnits(NumVRImages, MaxVRGroupParams)
                For i = 0 To NumVRImages : For j = 0 To MaxVRGroupParams : mvarValveUnits(i, j) = "None" : Next : Next
            End If
            If mvarReservoirUnits Is Nothing Then
                ReDim mvarReservoirUnits(NumVRImages, MaxVRGroupParams)
                For i = 0 To NumVRImages : For j = 0 To MaxVRGroupParams : mvarReservoirUnits(i, j) = "None" : Next : Next
            End If
            If mvarForceUnits Is Nothing Then
                ReDim mvarForceUnits(NumVRImages, MaxVRGroupParams)
                For i = 0 To NumVRImages : For j = 0 To MaxVRGroupParams : mvarForceUnits(i, j) = "None" : Next : Next
            End If
            ' One colour map slot, column 0, per image.
            If mvarVRColorMapValue Is Nothing Then ReDim mvarVRColorMapValue(NumVRImages, 0)
            If mvarVRColorMapOper Is Nothing Then ReDim mvarVRColorMapOper(NumVRImages, 0)
            If mvarVRColorMapColor Is Nothing Then ReDim mvarVRColorMapColor(NumVRImages, 0)
            ' Same rule as the property getter: the list is made only when missing.
            If mvarAnimatePipeTagsDisabled Is Nothing Then mvarAnimatePipeTagsDisabled = New List(Of Integer)
            ' Runs on every call, after the other arrays, and always replaces the four design
            ' requirement arrays with new ones sized to the current constraint set counts, keeping
            ' their overlapping contents.
            ResizeDRArrays()
        End Sub

        ''' <summary>
        ''' Sizes the design requirement lists to the number of constraint sets of their kind,
        ''' keeping what they hold.
        ''' </summary>
        Friend Sub ResizeDRArrays()
            ' ResizeDR always returns a new array, so each field is replaced even when its set
            ' count has not changed; the Num...DesignRequirements counts are not touched here.
            mvarPipeDesignRequirements = ResizeDR(mvarPipeDesignRequirements, Optimization.PipeConstraints)
            mvarJctDesignRequirements = ResizeDR(mvarJctDesignRequirements, Optimization.JctConstraints)
            mvarPumpDesignRequirements = ResizeDR(mvarPumpDesignRequirements, Optimization.PumpConstraints)
            mvarValveDesignRequirements = ResizeDR(mvarValveDesignRequirements, Optimization.CVConstraints)
        End Sub

        ''' <summary>
        ''' Shared because it uses no instance state: it builds a new (image, set) array for NumSets
        ''' sets and copies over whatever part of OldArray fits into it.
        ''' </summary>
        Private Shared Function ResizeDR(ByVal OldArray(,) As Integer, ByVal Manager As CConstraintManager) As Integer(,)
            Dim NumSets As Integer = 0
            Dim NewArray(,) As Integer
            Dim i As Integer, j As Integer
            ' A manager that is Nothing counts as zero sets, which gives a single column 0 per
            ' image rather than an error.
            If Manager IsNot Nothing Then NumSets = Manager.NumConstraintSets
            ' Upper bounds NumVRImages and NumSets give 3 × (NumSets + 1) elements, all 0.
            ReDim NewArray(NumVRImages, NumSets)
            ' With no old array the result stays all zeros.
            If OldArray IsNot Nothing Then
                ' Copies the overlap of both shapes. Example: old bounds (2, 3) with NumSets 5
                ' copy columns 0 to 3 and leave 4 and 5 at 0, while NumSets 1 copies columns 0 and
                ' 1 and drops 2 and 3.
                For i = 0 To Math.Min(NumVRImages, OldArray.GetUpperBound(0))
                    ' j stops at the smaller upper bound, so nothing is read past the end of
                    ' OldArray or written past the end of NewArray.
                    For j = 0 To Math.Min(NumSets, OldArray.GetUpperBound(1))
                        NewArray(i, j) = OldArray(i, j)
                    Next
                Next
            End If
            ' Always a new array, even when the size is unchanged.
            Return NewArray
        End Function

        ''' <summary>
        ''' The number of parameters and design requirements shown in image Image.
        ''' </summary>
        Friend Function NumTotalParams(ByVal Image As Integer) As Integer
            ' Reads each count through its property, so on a structure not yet set up this call
            ' runs Initialize. Example: image 1 with NumPipeParams 3, NumJctParams 2,
            ' NumPipeDesignRequirements 1 and all other counts 0 gives 6. Image must be 0 to
            ' NumVRImages.
            Return NumPipeParams(Image) + NumPipeSlurryParams(Image) + NumPipeSizingParams(Image) + NumJctParams(Image) + NumPumpParams(Image) + NumHEXParams(Image) + NumValveParams(Image) + NumReservoirParams(Image) + NumForceParams(Image) + NumPipeDesignRequirements(Image) + NumJctDesignRequirements(Image) + NumPumpDesignRequirements(Image) + NumValveDesignRequirements(Image)
        End Function

        ''' <summary>
        ''' The count array of a parameter group (count per image); the group's steady and
        ''' transient lists share it (image 1 steady, 2 transient).
        ''' </summary>
        Friend Function GetVRNumGroupArray(ByVal GroupEnum As VisualOptionsForm.OutputParamGroupEnum) As Integer()
            ' Returns the live array, so a caller that raises a count through the result changes
            ' this structure.
            Select Case GroupEnum
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPipe, VisualOptionsForm.OutputParamGroupEnum.paramGroupPipeTransient
                    Return NumPipeParams
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupSlurry, VisualOptionsForm.OutputParamGroupEnum.paramGroupSlurryTransient
                    Return NumPipeSlurryParams
                ' Pipe sizing, forces and the four design requirement groups each have a single
                ' enum member.
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPipeSizing
                    Return NumPipeSizingParams
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupJct, VisualOptionsForm.OutputParamGroupEnum.paramGroupJctTransient
                    Return NumJctParams
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpTransient
                    Return NumPumpParams
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupHexSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupHexTransient
                    Return NumHEXParams
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupValveSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupValveTransient
                    Return NumValveParams
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupTankSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupTankTransient
                    Return NumReservoirParams
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupForces
                    Return NumForceParams
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPipeDR
                    Return NumPipeDesignRequirements
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupJctDR
                    Return NumJctDesignRequirements
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpDR
                    Return NumPumpDesignRequirements
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupVlvDR
                    Return NumValveDesignRequirements
            End Select
            ' Any group member not listed above gets Nothing, which the caller has to test before
            ' indexing.
            Return Nothing
        End Function

        ''' <summary>
        ''' Same group-to-array mapping as GetVRNumGroupArray, returning the (image, position) ID
        ''' array for the group, or Nothing for a member not listed.
        ''' </summary>
        Friend Function GetVRParamIDGroupArray(ByVal GroupEnum As VisualOptionsForm.OutputParamGroupEnum) As Integer(,)
            Select Case GroupEnum
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPipe, VisualOptionsForm.OutputParamGroupEnum.paramGroupPipeTransient
                    Return PipeParameters
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupSlurry, VisualOptionsForm.OutputParamGroupEnum.paramGroupSlurryTransient
                    Return PipeSlurryParameters
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPipeSizing
                    Return PipeSizingParameters
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupJct, VisualOptionsForm.OutputParamGroupEnum.paramGroupJctTransient
                    Return JctParameters
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpTransient
                    Return PumpParameters
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupHexSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupHexTransient
                    Return HEXParameters
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupValveSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupValveTransient
                    Return ValveParameters
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupTankSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupTankTransient
                    Return ReservoirParameters
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupForces
                    Return ForceParameters
                ' For design requirement groups the second dimension is the constraint set count
                ' set by ResizeDR, not MaxVRGroupParams, so positions beyond that count are out of
                ' range.
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPipeDR
                    Return PipeDesignRequirements
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupJctDR
                    Return JctDesignRequirements
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpDR
                    Return PumpDesignRequirements
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupVlvDR
                    Return ValveDesignRequirements
            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' Same mapping again for the units arrays, which have the same shape as the ID arrays that
        ''' GetVRParamIDGroupArray returns for the same group.
        ''' </summary>
        Friend Function GetVRUnitsGroupArray(ByVal GroupEnum As VisualOptionsForm.OutputParamGroupEnum) As String(,)
            Select Case GroupEnum
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPipe, VisualOptionsForm.OutputParamGroupEnum.paramGroupPipeTransient
                    Return PipeUnits
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupSlurry, VisualOptionsForm.OutputParamGroupEnum.paramGroupSlurryTransient
                    Return PipeSlurryUnits
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPipeSizing
                    Return PipeSizingUnits
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupJct, VisualOptionsForm.OutputParamGroupEnum.paramGroupJctTransient
                    Return JctUnits
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpTransient
                    Return PumpUnits
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupHexSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupHexTransient
                    Return HEXUnits
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupValveSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupValveTransient
                    Return ValveUnits
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupTankSmry, VisualOptionsForm.OutputParamGroupEnum.paramGroupTankTransient
                    Return ReservoirUnits
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupForces
                    Return ForceUnits
                ' Design requirement groups have no units array; they return Nothing just like an
                ' unlisted member, so a caller gets no units for them.
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPipeDR
                    Return Nothing
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupJctDR
                    Return Nothing
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupPmpDR
                    Return Nothing
                Case VisualOptionsForm.OutputParamGroupEnum.paramGroupVlvDR
                    Return Nothing
            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' Makes this a copy of Other, with arrays and lists of its own.
        ''' </summary>
        Friend Sub CopyMeFrom(ByVal Other As VisualPrefInfo)
            ' Other arrives ByVal as a copy of the structure whose array fields still point to the
            ' source's arrays. Reading its properties below may run Initialize on that copy, so a
            ' source with missing arrays still yields fully made ones here, while the caller's own
            ' variable stays unfilled.
            AnimateAutoScale = Other.AnimateAutoScale
            AnimateDataType = Other.AnimateDataType
            AnimateJunctionLines = Other.AnimateJunctionLines
            AnimateJunctionSize = Other.AnimateJunctionSize
            AnimateLabelScaleLocation = Other.AnimateLabelScaleLocation
            AnimateLabelTimeLocation = Other.AnimateLabelTimeLocation
            AnimateOn = Other.AnimateOn
            AnimateParameter = Other.AnimateParameter
            ' Strings cannot be changed in place, so sharing the reference is enough for a
            ' separate copy.
            AnimateParameterUnits = Other.AnimateParameterUnits
            AnimatePipeThickness = Other.AnimatePipeThickness
            AnimateScaleMax = Other.AnimateScaleMax
            AnimateScaleMin = Other.AnimateScaleMin
            AnimateShowBorders = Other.AnimateShowBorders
            AnimateShowSmoothColors = Other.AnimateShowSmoothColors
            AnimateUseInvertedScale = Other.AnimateUseInvertedScale
            AutoRefresh = Other.AutoRefresh
            CurrentVRImage = Other.CurrentVRImage
            Digits = Other.Digits
            ' The three Font references are shared with Other, not duplicated.
            Font = Other.Font
            LegendFont = Other.LegendFont
            TitleFont = Other.TitleFont
            ' MaxVRImages stays: it is the program's limit (StartForm.InitialInfo, the application INI file),
            ' which the scenarios' copies do not hold.
            ShowBackgroundPicture = Other.ShowBackgroundPicture
            ShowComment = Other.ShowComment
            ShowFilename = Other.ShowFilename
            ShowGrid = Other.ShowGrid
            ShowLegend = Other.ShowLegend
            ShowOnFirstPipe = Other.ShowOnFirstPipe
            ShowScenarioName = Other.ShowScenarioName
            ShowTime = Other.ShowTime
            ShowTitle = Other.ShowTitle
            ShowUnits = Other.ShowUnits
            ShowWkspcSymbols = Other.ShowWkspcSymbols
            UseClosedStyle = Other.UseClosedStyle
            UseClosedSymbols = Other.UseClosedSymbols
            VRBackColor = Other.VRBackColor
            VRColorMapOptions = Other.VRColorMapOptions
            VRLegendX = Other.VRLegendX
            VRLegendY = Other.VRLegendY
            VRShowLinkedPipes = Other.VRShowLinkedPipes
            VRTitleX = Other.VRTitleX
            VRTitleY = Other.VRTitleY
            ' A new list with the same tags, so a later Add or Remove on either side does not
            ' affect the other.
            mvarAnimatePipeTagsDisabled = New List(Of Integer)(Other.AnimatePipeTagsDisabled)
            ' Array Clone makes a shallow copy with the same shape and bounds; for these Integer,
            ' Single, Boolean and String elements that gives fully separate data.
            mvarVRColorMapAbs = CType(Other.VRColorMapAbs.Clone(), Integer())
            mvarVRColorMapParam = CType(Other.VRColorMapParam.Clone(), Integer())
            mvarVRColorMaps = CType(Other.VRColorMaps.Clone(), Integer())
            mvarVRParamFilter = CType(Other.VRParamFilter.Clone(), Integer())
            mvarNumPipeParams = CType(Other.NumPipeParams.Clone(), Integer())
            mvarNumPipeSlurryParams = CType(Other.NumPipeSlurryParams.Clone(), Integer())
            mvarNumPipeSizingParams = CType(Other.NumPipeSizingParams.Clone(), Integer())
            mvarNumJctParams = CType(Other.NumJctParams.Clone(), Integer())
            mvarNumPumpParams = CType(Other.NumPumpParams.Clone(), Integer())
            mvarNumHEXParams = CType(Other.NumHEXParams.Clone(), Integer())
            mvarNumValveParams = CType(Other.NumValveParams.Clone(), Integer())
            mvarNumReservoirParams = CType(Other.NumReservoirParams.Clone(), Integer())
            mvarNumForceParams = CType(Other.NumForceParams.Clone(), Integer())
            mvarNumPipeDesignRequirements = CType(Other.NumPipeDesignRequirements.Clone(), Integer())
            mvarNumJctDesignRequirements = CType(Other.NumJctDesignRequirements.Clone(), Integer())
            mvarNumPumpDesignRequirements = CType(Other.NumPumpDesignRequirements.Clone(), Integer())
            mvarNumValveDesignRequirements = CType(Other.NumValveDesignRequirements.Clone(), Integer())
            mvarVRCtrlOpened = CType(Other.VRCtrlOpened.Clone(), Boolean())
            ' The cloned String array shares its string objects with Other, which is enough
            ' because strings cannot be changed in place.
            mvarVRColorMapUnits = CType(Other.VRColorMapUnits.Clone(), String())
            mvarPipeParameters = CType(Other.PipeParameters.Clone(), Integer(,))
            mvarPipeSlurryParameters = CType(Other.PipeSlurryParameters.Clone(), Integer(,))
            mvarPipeSizingParameters = CType(Other.PipeSizingParameters.Clone(), Integer(,))
            mvarJctParameters = CType(Other.JctParameters.Clone(), Integer(,))
            mvarPumpParameters = CType(Other.PumpParameters.Clone(), Integer(,))
            mvarHEXParameters = CType(Other.HEXParameters.Clone(), Integer(,))
            mvarValveParameters = CType(Other.ValveParameters.Clone(), Integer(,))
            mvarReservoirParameters = CType(Other.ReservoirParameters.Clone(), Integer(,))
            mvarForceParameters = CType(Other.ForceParameters.Clone(), Integer(,))
            mvarPipeUnits = CType(Other.PipeUnits.Clone(), String(,))
            mvarPipeSlurryUnits = CType(Other.PipeSlurryUnits.Clone(), String(,))
            mvarPipeSizingUnits = CType(Other.PipeSizingUnits.Clone(), String(,))
            mvarJctUnits = CType(Other.JctUnits.Clone(), String(,))
            mvarPumpUnits = CType(Other.PumpUnits.Clone(), String(,))
            mvarHEXUnits = CType(Other.HEXUnits.Clone(), String(,))
            mvarValveUnits = CType(Other.ValveUnits.Clone(), String(,))
            mvarReservoirUnits = CType(Other.ReservoirUnits.Clone(), String(,))
            mvarForceUnits = CType(Other.ForceUnits.Clone(), String(,))
            ' The design requirement arrays take Other's sizes. ResizeDRArrays is not called here,
            ' so they match Other's constraint set counts until a later resize.
            mvarPipeDesignRequirements = CType(Other.PipeDesignRequirements.Clone(), Integer(,))
            mvarJctDesignRequirements = CType(Other.JctDesignRequirements.Clone(), Integer(,))
            mvarPumpDesignRequirements = CType(Other.PumpDesignRequirements.Clone(), Integer(,))
            mvarValveDesignRequirements = CType(Other.ValveDesignRequirements.Clone(), Integer(,))
            ' The colour map arrays keep Other's slot count as well.
            mvarVRColorMapValue = CType(Other.VRColorMapValue.Clone(), Single(,))
            mvarVRColorMapOper = CType(Other.VRColorMapOper.Clone(), Integer(,))
            mvarVRColorMapColor = CType(Other.VRColorMapColor.Clone(), Integer(,))
        End Sub

    End Structure

End Module
