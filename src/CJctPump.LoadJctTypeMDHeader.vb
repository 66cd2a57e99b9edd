' Writes header captions into a C1FlexGridClassic, one group of columns per parameter code. It
' advances a column cursor that belongs to the caller as it goes. For each code it claims the next
' column, writes a two-line caption and sets that column's alignment through
' CommonControls.SetGridColAlignment. The caller passes the last filled column in GridCol and
' reads back the last column this call filled, so calls for several codes chain left to right
' across the same grid. Several codes add a different number of columns depending on SlurryMode,
' ShowTransientFeatures, SSLEnabled or IsHeatTransferModeled, so the layout depends on those
' settings at the moment of each call.
Option Strict Off
Option Explicit On

Imports ArrowGlobals.Constants
Imports ArrowGlobals.Structures
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports System.Math
Imports System.Data.OleDb

Partial Friend Class CJctPump

	''' <summary>
	''' GridCol is an in/out cursor. On entry it holds the last column already used. Each added
	''' header first increments it and then writes there, and on exit it holds the last column this
	''' call filled. A code with no matching Case, or one whose gate is off, writes nothing and
	''' returns GridCol unchanged. ParamNum is only read. LocalGrid's Row is never set here, so
	''' captions land in whatever row is current, and the caller must select the header row before
	''' calling.
	''' </summary>
	Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)
		' When EXE_Mode is true, any runtime error below is skipped and the next statement runs. A
		' failing caption or alignment call then still leaves GridCol advanced for that column,
		' and the case's remaining columns are still attempted. When EXE_Mode is false, errors
		' propagate to the caller.
		If EXE_Mode Then
			On Error Resume Next
		End If
		' Inside the With, .Col and .Text act on LocalGrid. Setting .Col before .Text is what puts
		' each caption in the newly claimed column, since .Text writes the cell at the current row
		' and column.
		With LocalGrid
			' Each code appears in exactly one Case, so the order of the cases has no effect on
			' the result. A code not listed here falls through the Select with no change.
			Select Case ParamNum
				' Every column follows the same steps: bump GridCol, point .Col at it, write a
				' caption split over two lines by vbCrLf, then set that column's alignment. The
				' trailing 1 and CenterTop arguments are identical in every call. Only the first
				' alignment differs: value columns mostly get RightBottom and units or type text
				' columns mostly get LeftBottom.
				Case 102
					' The cursor is incremented before use, so on entry GridCol names a column
					' already taken, not the first free one.
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Comp./Fan" & vbCrLf & "Type"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case 183
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Comp./Fan" & vbCrLf & "Category"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Two fixed columns, suction first and then discharge, so GridCol ends two past
				' its entry value.
				Case 184
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Interstage Bleed" & vbCrLf & "Link, Suction"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Interstage Bleed" & vbCrLf & "Link, Discharge"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Five fixed columns, each constant column placed right after the type column it
				' follows. Entering with GridCol = 7 fills columns 8 to 12 and returns 12.
				Case 185
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Acceleration Head" & vbCrLf & "Pump Type"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Acceleration Head" & vbCrLf & "Pump Type Constant (C)"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Acceleration Head" & vbCrLf & "Fluid Type"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Acceleration Head" & vbCrLf & "Fluid Type Constant (K)"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Acceleration Head" & vbCrLf & "Pump Speed (rpm)"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Rate and units always come first. A third Flow Type column is added only in
				' settling slurry mode. Example: GridCol = 3 returns 5 normally and 6 in settling
				' mode.
				Case 105
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Flow" & vbCrLf & "Rate"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Flow" & vbCrLf & "Rate Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
					' SlurryMode is read at the moment of the call, so building the header under
					' different modes gives different positions to every column added after this
					' code.
					If SlurryMode = GlobalMod.slurrymodeEnum.slurrymodeSettling Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Flow" & vbCrLf & "Type"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
					End If
				' Ten fixed columns. Flow Rate Type and Number of Heads come first, then speed,
				' bore, stroke and rod length, each as a value column followed by its units
				' column. Entering with GridCol = 5 leaves it at 15.
				Case 195
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Flow Rate" & vbCrLf & "Type"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Number of" & vbCrLf & "Heads"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Operating" & vbCrLf & "Speed"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Operating" & vbCrLf & "Speed Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Bore"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Bore" & vbCrLf & "Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Stroke"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Stroke" & vbCrLf & "Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Rod" & vbCrLf & "Length"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Rod Length" & vbCrLf & "Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' A single text column, aligned LeftBottom.
				Case 103
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Current" & vbCrLf & "Configuration"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Four columns: independent value, its units, dependent value, its units. Both
				' units columns here use RightBottom, unlike most units columns in this method.
				Case 118
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Independent" & vbCrLf & "Variable"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Ind. Variable" & vbCrLf & "Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					' In this column the alignment call comes before the caption. It receives
					' GridCol explicitly rather than reading .Col.
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					.Text = "Dependent" & vbCrLf & "Variable"
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Dep. Variable" & vbCrLf & "Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Two columns in the usual value-then-units shape, with the value RightBottom and
				' the units LeftBottom.
				Case 114
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Reference" & vbCrLf & "Density"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Reference" & vbCrLf & "Density Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Four columns: the pressure pair, then the temperature pair, each value followed
				' by its units.
				Case 196
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Reference" & vbCrLf & "Inlet Pressure"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Reference" & vbCrLf & "Inlet Pressure Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Reference" & vbCrLf & "Inlet Temperature"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Reference" & vbCrLf & "Inlet Temperature Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Five curve constants a to e, one column each, all RightBottom.
				Case 119
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Comp./Fan Curve" & vbCrLf & "Constant a"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Comp./Fan Curve" & vbCrLf & "Constant b"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Comp./Fan Curve" & vbCrLf & "Constant c"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Comp./Fan Curve" & vbCrLf & "Constant d"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Comp./Fan Curve" & vbCrLf & "Constant e"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Same five-column a-to-e layout as code 119, so calls for 119 and then 121
				' advance GridCol by ten in total.
				Case 121
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Efficiency/Power Curve" & vbCrLf & "Constant a"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Efficiency/Power Curve" & vbCrLf & "Constant b"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Efficiency/Power Curve" & vbCrLf & "Constant c"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Efficiency/Power Curve" & vbCrLf & "Constant d"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Efficiency/Power Curve" & vbCrLf & "Constant e"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case 151
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Added Press." & vbCrLf & "Type"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Two columns, the runout rate and then its units.
				Case 123
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Runout Flow" & vbCrLf & "Rate"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Runout Flow" & vbCrLf & "Rate Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case 106
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Speed"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Three or four columns. The settling-mode Flow Type column is inserted before
				' Control Type rather than appended, so Control Type moves right by one in that
				' mode. From GridCol = 10, Control Type lands at 13 normally and at 14 in settling
				' mode.
				Case 152
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Control" & vbCrLf & "Value"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Control" & vbCrLf & "Value Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
					If SlurryMode = GlobalMod.slurrymodeEnum.slurrymodeSettling Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Flow" & vbCrLf & "Type"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
					End If
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Control" & vbCrLf & "Type"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' The only column in this method given CenterBottom alignment.
				Case 107
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Control When" & vbCrLf & "Exceeded Only"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Two columns, the heat value and then its units.
				Case 110
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Heat Added" & vbCrLf & "To Fluid"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Heat Added" & vbCrLf & "Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case 108
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Viscosity" & vbCrLf & "Correction"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case 124
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Compression" & vbCrLf & "Process"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case 112
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Shaft" & vbCrLf & "Size"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Shaft" & vbCrLf & "Size Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Three columns. The max and min diameters share one units column placed after
				' both, instead of the one-units-per-value pairs used elsewhere.
				Case 113
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Max Impeller" & vbCrLf & "Diameter"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Min Impeller" & vbCrLf & "Diameter"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Max/Min Impeller" & vbCrLf & "Diameter Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Three columns. The first, Current Seal Drag, is LeftBottom, while the value
				' column after it is RightBottom and its units column LeftBottom.
				Case 111
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Current" & vbCrLf & "Seal Drag"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Seal" & vbCrLf & "Drag"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Seal Drag" & vbCrLf & "Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Two columns, the elevation value and then its units.
				Case 127
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "NPSH Ref." & vbCrLf & "Elevation"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "NPSH Ref." & vbCrLf & "Elev. Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case 140
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Number Of" & vbCrLf & "Pumps"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case 141
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Impeller" & vbCrLf & "Ratio"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Codes 115, 116 and 117 each add a single LeftBottom text column.
				Case 115
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Sizing" & vbCrLf & "Level"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case 116
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Pump" & vbCrLf & "List"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case 117
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Design" & vbCrLf & "Requirements"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
					'R2.81
				Case 142
					' Codes 142 through 149 each add one column only when ShowTransientFeatures is
					' true. When it is false the case still runs but adds nothing and returns
					' GridCol unchanged, so each of these codes requested shifts every later
					' column one place left.
					If ShowTransientFeatures Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "First Transient" & vbCrLf & "Data Exists"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					End If
				Case 143
					If ShowTransientFeatures Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Second Transient" & vbCrLf & "Data Exists"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					End If
				Case 148
					If ShowTransientFeatures Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "First" & vbCrLf & "Event"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					End If
				Case 149
					If ShowTransientFeatures Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Second" & vbCrLf & "Event"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					End If
				Case 144
					If ShowTransientFeatures Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Absolute" & vbCrLf & "Transient Data"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					End If
				Case 145
					If ShowTransientFeatures Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Transient" & vbCrLf & "Special Condition"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					End If
				Case 146
					If ShowTransientFeatures Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Repeat" & vbCrLf & "Transient"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					End If
				Case 147
					If ShowTransientFeatures Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Transient" & vbCrLf & "Start"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					End If
					'Nominal Efficiency and NPSH.
				Case 128
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Nominal" & vbCrLf & "Efficiency"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Nominal" & vbCrLf & "Eff. Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case 129
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Nominal" & vbCrLf & "NPSH"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Nominal" & vbCrLf & "NPSH Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case 150
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Check" & vbCrLf & "Valve"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' The pressure value and units are always added. The temperature pair is added
				' only when IsHeatTransferModeled returns true, giving 2 or 4 columns. From
				' GridCol = 20 the call returns 22 or 24.
				Case 156
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Submerged Pump" & vbCrLf & "Pressure"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Submerged Pump" & vbCrLf & "Pressure Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
					'We do not currently allow non-adiabatic pump nor do we allow them to be submerged therefore non-adiabatic pumps cannot be submerged in ADS so they can't be in JM.
					If IsHeatTransferModeled() Then
						' IsHeatTransferModeled is evaluated on each call, so its result at
						' header-build time decides how many columns this code takes.
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Submerged Pump" & vbCrLf & "Temperature"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Submerged Pump" & vbCrLf & "Temperature Units"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
					End If
					'R2.80
				Case 165
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Backwards Rotation" & vbCrLf & "Allowed"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					'R2.81
				Case 188
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Transient" & vbCrLf & "Type"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					'Moved Rotating Inertia to pump data.
				Case 161
					' Two columns, the inertia value and then its units.
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Rotating" & vbCrLf & "Inertia"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Rotating" & vbCrLf & "Inertia Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case 162
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Rated" & vbCrLf & "Speed"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					'R2.86
				Case 187
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Performance Curve" & vbCrLf & "In Simulation"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Three fixed columns, in this order: data source, number of increments, angle
				' definition.
				Case 164
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Four Quad" & vbCrLf & "Data Source"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Number Four Quad" & vbCrLf & "Increments"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Angle" & vbCrLf & "Definition"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
				Case 169
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Four Quad Dimensional" & vbCrLf & "Reference Point"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					'Solids Sizing De-Rating
				Case 154
					' De-Rate Method is written first in both branches, so it always lands at
					' GridCol + 1. SSLEnabled only decides whether impeller size, its units and
					' percent fines follow, giving 4 columns instead of 1. The impeller units
					' column here is RightBottom.
					If SSLEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "De-Rate" & vbCrLf & "Method"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Impeller" & vbCrLf & "Size"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Impeller" & vbCrLf & "Size Units"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Percent" & vbCrLf & "Fines"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					Else
						' Without SSLEnabled, only the method column is added and GridCol advances
						' by one.
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "De-Rate" & vbCrLf & "Method"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					End If
				' Codes 166, 167, 168 and 155 add one column each only when SSLEnabled is true,
				' and nothing otherwise. The User CH, CQ and CE captions are single-line, with no
				' vbCrLf.
				Case 166
					If SSLEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "User CH"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					End If
				Case 167
					If SSLEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "User CQ"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					End If
				Case 168
					If SSLEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "User CE"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					End If
				Case 155
					If SSLEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Efficiency" & vbCrLf & "De-Rating"
						CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					End If
					'R2.88
				Case 181
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Mimimum" & vbCrLf & "Speed"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					'R3.4.2
				Case 182
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Common Piping" & vbCrLf & "Group Name"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Three fixed columns: the source, then the lower value, then the upper value.
				Case 172
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "POR" & vbCrLf & "Source"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "POR" & vbCrLf & "Lower"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "POR" & vbCrLf & "Upper"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
				' Five fixed columns: a flow-units column first, then lower at 100% and at
				' minimum, then upper at 100% and at minimum. From GridCol = 30 the call returns
				' 35.
				Case 175
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "AOR" & vbCrLf & "Flow Units"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "AOR Lower" & vbCrLf & "at 100%"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "AOR Lower" & vbCrLf & "at Min"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "AOR Upper" & vbCrLf & "at 100%"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "AOR Upper" & vbCrLf & "at Min"
					CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
					'R3.0 END
			End Select
		End With
	End Sub

End Class
