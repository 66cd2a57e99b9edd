' Fills per-row output buffers for an optimization results table of pipes. GetPipeOptOutputVars
' fills a numeric array and GetPipeOptInputVars fills a string array, each selected by a column
' type code. Both resolve the same row range from Index, then for each row call
' GetOptPipeIndexOrValueFromOutFile, which returns either a positive PipeIndex or a ready value
' and code. A positive PipeIndex means the value is read from the shared PipeObj array. Otherwise
' the returned TempValue or Code is used, while OptimizationData.OptimizeLevel and pipe geometry
' decide whether a slot gets a real value or a placeholder.
Option Compare Text

Imports System.Math
Imports DevExpress.XtraEditors
Imports Syncfusion.Grouping
Imports DevExpress.DXperience.Demos
Imports DevExpress.XtraNavBar
Imports System.Runtime.InteropServices
Imports DevExpress.XtraSplashScreen
Imports System.Drawing.Design
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraPivotGrid
Imports Reporting
Imports DevExpress.Charts.Native
Imports DevExpress.XtraCharts
Imports DevExpress.Export.Xl
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils.Menu
Imports DevExpress.Data
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Commands
Imports C1.C1Excel
Imports System.Security
Imports System.Security.Permissions
Imports System.Security.Cryptography
Imports System.Xml.xpath
Imports DevExpress.XtraSpreadsheet.Menu
Imports DevExpress.Office.Utils
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet.Commands.Internal
Imports DevExpress.XtraSpreadsheet.Utils
Imports DevExpress.Office.Drawing
Imports DevExpress.XtraSpreadsheet.Services.Implementation
Imports DevExpress.XtraSpreadsheet.Model
Imports EGIS.ShapeFileLib
Imports System.Net.Mail
Imports System.Management
Imports DevExpress.Utils.Drawing
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports MatLibArrow8V

Partial Module SolveMod

    ''' <summary>
    ''' Writes one numeric column into TempArray at slots MinIndex to MaxIndex, and leaves other
    ''' slots untouched, so the array must be sized to at least MaxIndex. Slots that cannot hold a
    ''' value get GetSpecialOutputFlags(3, False). When ConvertUnits is True the value is scaled
    ''' from internal feet, square feet or dollar units into Units. In the monetary cost path Units
    ''' itself may be overwritten, and because it is ByRef the caller sees the new unit string.
    ''' </summary>
    Friend Sub GetPipeOptOutputVars(ByRef NumDataObjs As Integer, ByRef RowOptPipeIndex() As Integer, ByRef TempArray() As Double, ByRef OutType As Integer, ByRef Units As String, ByRef Index As Integer, Optional ByRef ConvertUnits As Boolean = True, Optional ByRef UseOutputFile As Boolean = False)

        Dim Code As String
        ' The scale factor applied to each converted value; each Case sets it before its loop, or
        ' per row in the area case, and it is 1 whenever ConvertUnits is False.
        Dim MutFactor As Single
        Dim MinIndex As Integer
        Dim MaxIndex As Integer
        Dim PipeIndex As Integer
        Dim TempValue As Double
        Dim I As Long
        ' Decides, for the cost columns only, whether costs are converted as engineering units, as
        ' money, or left unscaled.
        Dim CostDataType As optobjCategoryEnum

        ' Purpose: gets pipe output variables

        If OptimizationUse = OptimizationUseEnum.OptimizationUseGSC Then
            ' Under the GSC optimization mode nothing is written and TempArray keeps whatever the
            ' caller put in it.
            Exit Sub
        End If

        Dim UseFile As Boolean = UseOutputFile

        ' initialize special flags
        If Index > 0 Then
            ' A positive Index fills only that one slot, for example Index 5 touches TempArray(5)
            ' alone; -1 spans slots 1 to MSOptPipeOutput.NumItems; 0 or any other negative spans
            ' slots 1 to NumDataObjs.
            MinIndex = Index
            MaxIndex = Index
        ElseIf Index = -1 Then
            ' all the items, organized in a row
            MinIndex = 1
            MaxIndex = MSOptPipeOutput.NumItems
        Else
            MinIndex = 1
            MaxIndex = NumDataObjs
        End If

        ' Setting the factor to 1 here means later multiplications leave raw values unchanged when
        ' no conversion is wanted; each Case sets its own factor only when ConvertUnits is True.
        If ConvertUnits = False Then
            MutFactor = 1.0
        End If

        ' The codes below are column types; codes 1 to 3, 7, 8 and 14 to 18 are string columns
        ' handled by GetPipeOptInputVars and fall into Case Else here.
        Select Case OutType

            Case 4 ' diameter (ft)

                If ConvertUnits = True Then
                    ' Units does not change inside the loop, so the feet conversion factor is
                    ' computed once for all rows.
                    MutFactor = Convert_From_Feet(Units)
                End If

                For I = MinIndex To MaxIndex

                    ' Discrete diameters exist only at optimization level 4 or higher; below that
                    ' every row gets the placeholder flag without calling the lookup.
                    If OptimizationData.OptimizeLevel >= 4 Then
                        GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, OutType, 0, UseFile, False, PipeIndex, TempValue, Code)
                        ' A positive PipeIndex means the row maps to a live pipe whose solver
                        ' diameter is read directly; zero or less means the lookup supplied
                        ' TempValue instead.
                        If PipeIndex > 0 Then
                            With PipeObj(PipeIndex)
                                If .IsPipeDiscreteOrDependent = True And .Geometry = GeometryEnum.geomCircle Then
                                    ' round is disc
                                    TempArray(I) = MutFactor * PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolver)
                                Else
                                    ' rectangular or not a discrete pipe
                                    TempArray(I) = GetSpecialOutputFlags(3, False)
                                End If
                            End With
                        Else
                            ' Only values above the threshold from GetSpecialOutputFlags(0, True)
                            ' are scaled; values at or below it are copied unchanged so they are
                            ' not multiplied by the unit factor.
                            If TempValue > GetSpecialOutputFlags(0, True) Then
                                TempArray(I) = MutFactor * TempValue
                            Else
                                TempArray(I) = TempValue
                            End If
                        End If
                    Else
                        ' Below level 4 the lookup is skipped, so no file values are read for this
                        ' column.
                        TempArray(I) = GetSpecialOutputFlags(3, False)
                    End If

                Next I

            Case 5

                ' area (ft^2)
                For I = MinIndex To MaxIndex

                    ' Unlike the length columns, area calls the lookup for every row with no level
                    ' check first, because custom-shaped pipes report an area at any optimization
                    ' level.
                    GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, OutType, 0, UseFile, False, PipeIndex, TempValue, Code)

                    If PipeIndex > 0 Then

                        If PipeObj(PipeIndex).Geometry = GeometryEnum.geomCustom Then
                            ' custom
                            If ConvertUnits = True Then
                                ' The stored custom area has its own units, so the factor converts
                                ' from those units to Units; when both strings name the same units
                                ' the two conversions are equal and the ratio is 1. The factor is
                                ' recomputed for each pipe because each can store different units.
                                MutFactor = Convert_From_Feet_Squared(Units) / Convert_From_Feet_Squared(PipeObj(PipeIndex).NonCylinderDimension1Units)
                            End If
                            TempArray(I) = MutFactor * PipeObj(PipeIndex).NonCylinderDimension1

                        ElseIf PipeObj(PipeIndex).IsPipeDiscreteOrDependent = True And OptimizationData.OptimizeLevel >= 4 Then
                            ' circle
                            ' discrete and dependent pipes are geocircle (solver pipes)
                            If Len(Units) > 0 Then
                                If ConvertUnits = True Then
                                    MutFactor = Convert_From_Feet_Squared(Units)
                                End If
                            Else
                                If ConvertUnits = True Then
                                    ' With an empty Units string the first preferred unit in
                                    ' ParameterData is used for the conversion; Units itself is
                                    ' not changed here.
                                    MutFactor = Convert_From_Feet_Squared(ParameterData.PreferredUnits(1))
                                End If
                            End If
                            ' Area uses the reduced solver diameter variant, while the diameter
                            ' column uses the plain solver variant.
                            TempArray(I) = MutFactor * PipeObj(PipeIndex).Area(diaChangeEnum.diaSolverReduced)
                        Else
                            ' rectangle
                            TempArray(I) = GetSpecialOutputFlags(3, False)
                        End If

                    Else
                        ' not a variable
                        If Len(Units) > 0 Then
                            If ConvertUnits = True Then
                                ' Non-pipe rows repeat the same Units fallback, because MutFactor
                                ' may still hold a factor left from a custom pipe on an earlier
                                ' row.
                                MutFactor = Convert_From_Feet_Squared(Units)
                            End If
                        Else
                            If ConvertUnits = True Then
                                MutFactor = Convert_From_Feet_Squared(ParameterData.PreferredUnits(1))
                            End If
                        End If
                        If TempValue > GetSpecialOutputFlags(0, True) Then
                            TempArray(I) = MutFactor * TempValue
                        Else
                            TempArray(I) = TempValue
                        End If
                    End If

                Next I

            ' Width, height and the three continuous columns follow the diameter pattern, but
            ' widths and heights require square geometry while the continuous diameter requires
            ' circular geometry.
            Case 9 ' duct width (ft)

                If ConvertUnits = True Then
                    MutFactor = Convert_From_Feet(Units)
                End If

                For I = MinIndex To MaxIndex

                    If OptimizationData.OptimizeLevel >= 4 Then
                        GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, OutType, 0, UseFile, False, PipeIndex, TempValue, Code)

                        If PipeIndex > 0 Then
                            With PipeObj(PipeIndex)
                                If .IsPipeDiscreteOrDependent = True And .Geometry = GeometryEnum.geomSquare Then
                                    ' rectangular and discrete
                                    TempArray(I) = MutFactor * PipeObj(PipeIndex).DuctWidthFeet(diaChangeEnum.diaSolver)
                                Else
                                    ' not rectangular or not a discrete pipe
                                    TempArray(I) = GetSpecialOutputFlags(3, False)
                                End If
                            End With
                        Else
                            If TempValue > GetSpecialOutputFlags(0, True) Then
                                TempArray(I) = MutFactor * TempValue
                            Else
                                TempArray(I) = TempValue
                            End If
                        End If
                    Else
                        TempArray(I) = GetSpecialOutputFlags(3, False)
                    End If

                Next I

            Case 10 ' duct height

                If ConvertUnits = True Then
                    MutFactor = Convert_From_Feet(Units)
                End If

                For I = MinIndex To MaxIndex

                    If OptimizationData.OptimizeLevel >= 4 Then
                        GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, OutType, 0, UseFile, False, PipeIndex, TempValue, Code)

                        If PipeIndex > 0 Then
                            With PipeObj(PipeIndex)
                                If .IsPipeDiscreteOrDependent = True And .Geometry = GeometryEnum.geomSquare Then
                                    ' rectangular and discrete
                                    TempArray(I) = MutFactor * PipeObj(PipeIndex).DuctHeightFeet(diaChangeEnum.diaSolver)
                                Else
                                    ' not rectangular or not a discrete pipe
                                    TempArray(I) = GetSpecialOutputFlags(3, False)
                                End If
                            End With
                        Else
                            If TempValue > GetSpecialOutputFlags(0, True) Then
                                TempArray(I) = MutFactor * TempValue
                            Else
                                TempArray(I) = TempValue
                            End If
                        End If
                    Else
                        TempArray(I) = GetSpecialOutputFlags(3, False)
                    End If

                Next I

            ' Continuous columns read the pre-rounding continuous dimension from the pipe, and the
            ' result is scaled by the same feet factor as the discrete columns.
            Case 11 ' cont diam (ft)

                If ConvertUnits = True Then
                    MutFactor = Convert_From_Feet(Units)
                End If

                For I = MinIndex To MaxIndex

                    If OptimizationData.OptimizeLevel >= 4 Then
                        GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, OutType, 0, UseFile, False, PipeIndex, TempValue, Code)

                        If PipeIndex > 0 Then
                            With PipeObj(PipeIndex)
                                If .IsPipeDiscreteOrDependent = True And .Geometry = GeometryEnum.geomCircle Then
                                    ' round is disc
                                    TempArray(I) = MutFactor * PipeObj(PipeIndex).ContinuousDiaFt
                                Else
                                    ' rectangular or not a discrete pipe
                                    TempArray(I) = GetSpecialOutputFlags(3, False)
                                End If
                            End With
                        Else
                            If TempValue > GetSpecialOutputFlags(0, True) Then
                                TempArray(I) = MutFactor * TempValue
                            Else
                                TempArray(I) = TempValue
                            End If
                        End If
                    Else
                        TempArray(I) = GetSpecialOutputFlags(3, False)
                    End If

                Next I

            Case 12 ' cont width (ft)

                If ConvertUnits = True Then
                    MutFactor = Convert_From_Feet(Units)
                End If

                For I = MinIndex To MaxIndex

                    If OptimizationData.OptimizeLevel >= 4 Then
                        GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, OutType, 0, UseFile, False, PipeIndex, TempValue, Code)

                        If PipeIndex > 0 Then
                            With PipeObj(PipeIndex)
                                If .IsPipeDiscreteOrDependent = True And .Geometry = GeometryEnum.geomSquare Then
                                    ' rectangular and discrete
                                    TempArray(I) = MutFactor * PipeObj(PipeIndex).ContinuousWidthFt
                                Else
                                    ' not rectangular or not a discrete pipe
                                    TempArray(I) = GetSpecialOutputFlags(3, False)
                                End If
                            End With
                        Else
                            If TempValue > GetSpecialOutputFlags(0, True) Then
                                TempArray(I) = MutFactor * TempValue
                            Else
                                TempArray(I) = TempValue
                            End If
                        End If
                    Else
                        TempArray(I) = GetSpecialOutputFlags(3, False)
                    End If

                Next I

            Case 13 ' cont height (ft)

                If ConvertUnits = True Then
                    MutFactor = Convert_From_Feet(Units)
                End If

                For I = MinIndex To MaxIndex

                    If OptimizationData.OptimizeLevel >= 4 Then
                        GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, OutType, 0, UseFile, False, PipeIndex, TempValue, Code)

                        If PipeIndex > 0 Then
                            With PipeObj(PipeIndex)
                                If .IsPipeDiscreteOrDependent = True And .Geometry = GeometryEnum.geomSquare Then
                                    ' rectangular and discrete
                                    TempArray(I) = MutFactor * PipeObj(PipeIndex).ContinuousHeightFt
                                Else
                                    ' not rectangular or not a discrete pipe
                                    TempArray(I) = GetSpecialOutputFlags(3, False)
                                End If
                            End With
                        Else
                            If TempValue > GetSpecialOutputFlags(0, True) Then
                                TempArray(I) = MutFactor * TempValue
                            Else
                                TempArray(I) = TempValue
                            End If
                        End If
                    Else
                        TempArray(I) = GetSpecialOutputFlags(3, False)
                    End If

                Next I

            ' Code 6 returns the solver cost and code 19 the original total cost; both share one
            ' unit factor, chosen from either the automated sizing settings or the general cost
            ' settings.
            Case 6, 19 ' cost, original tank cost

                ' first, find out what on earth is desired

                If IsAutomatedSizingUsedAny() = True Then
                    ' use func from automated sizing forms
                    CostDataType = OptimizationData.ObjectiveCategory
                Else
                    ' use the general cost data type
                    CostDataType = CostSettings.CostDataType
                End If

                ' now let's start the conversion
                MutFactor = 1.0#
                ' Engineering costs are converted from the first configured cost type to Units,
                ' and the source of that cost type depends on whether automated sizing is in use.
                If CostDataType = optobjCategoryEnum.optobjCatEngineering Then
                    ' get the engr units
                    ' store the input, referring to engr units
                    If IsAutomatedSizingUsedAny() = True Then
                        If ConvertUnits = True Then
                            MutFactor = GetEngUnitConversionFactor(OptimizationData.ObjectiveCostType(1), Units)
                        End If
                    Else
                        ' general
                        If ConvertUnits = True Then
                            MutFactor = GetEngUnitConversionFactor(CostSettings.CostType(1), Units)
                        End If
                    End If
                ElseIf CostDataType = optobjCategoryEnum.optobjCatMonetary Then
                    ' store units as dollars
                    If Not IsUnitsInFamily(AutoDetectCount, Units) Then
                        ' monetary
                        If ConvertUnits = True Then
                            ' When Units does not belong to the unit family at AutoDetectCount,
                            ' the preferred unit of that family is used for the conversion.
                            MutFactor = Convert_From_USDollars(ParameterData.PreferredUnits(AutoDetectCount))
                        End If
                        ' Units is overwritten with the preferred unit, so the caller receives the
                        ' unit string that matches the converted numbers.
                        Units = ParameterData.PreferredUnits(AutoDetectCount)
                    Else
                        If ConvertUnits = True Then
                            MutFactor = Convert_From_USDollars(Units)
                        End If
                    End If
                Else
                    ' no unit data, leave at one
                End If

                ' Any other cost category keeps the factor of 1 set above, so costs pass through
                ' unscaled.
                For I = MinIndex To MaxIndex

                    ' Costs are available at any optimization level above zero, a lower bar than
                    ' the level 4 needed by the dimension columns.
                    If OptimizationData.OptimizeLevel > 0 Then

                        GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, OutType, 0, UseFile, False, PipeIndex, TempValue, Code)

                        If PipeIndex > 0 Then
                            ' Only pipes optimized at the discrete level or higher carry a solver
                            ' cost; pipes with a lower flag get the placeholder flag.
                            If PipeObj(PipeIndex).OptimizeFlag >= optlevelEnum.optDiscrete Then
                                If OutType = 6 Then
                                    TempArray(I) = MutFactor * PipeObj(PipeIndex).SolverCost
                                Else
                                    TempArray(I) = MutFactor * PipeObj(PipeIndex).OriginalTotalCost
                                End If
                            Else
                                TempArray(I) = GetSpecialOutputFlags(3, False)
                            End If
                        Else
                            If TempValue > GetSpecialOutputFlags(0, True) Then
                                TempArray(I) = MutFactor * TempValue
                            Else
                                TempArray(I) = TempValue
                            End If
                        End If

                    Else
                        TempArray(I) = GetSpecialOutputFlags(3, False)
                    End If

                Next I

            Case Else
                ' Any unrecognized numeric column code fills every slot in the range with the
                ' placeholder flag, so callers always get a defined value.
                For I = MinIndex To MaxIndex
                    TempArray(I) = GetSpecialOutputFlags(3, False)
                Next I

        End Select

    End Sub

    ''' <summary>
    ''' Writes one string column into TempStrArray at slots MinIndex to MaxIndex, using the same
    ''' range rules as the numeric routine. Slots where the pipe exists but the value does not apply
    ''' get GetSpecialOutputTextNA(). Slots with no pipe get the Code text returned by the lookup,
    ''' except for the name column.
    ''' </summary>
    Friend Sub GetPipeOptInputVars(ByRef NumDataObjs As Integer, ByRef RowOptPipeIndex() As Integer, ByRef TempStrArray() As String, ByRef InputType As Integer, ByRef Index As Integer, Optional ByRef UseOutputFile As Boolean = False)

        Dim Code As String
        Dim MinIndex As Integer
        Dim MaxIndex As Integer
        Dim I As Long
        Dim PipeIndex As Integer
        Dim TempDouble As Double
        Dim UseFile As Boolean = UseOutputFile

        ' initialize special flags
        If Index > 0 Then
            MinIndex = Index
            MaxIndex = Index
        ElseIf Index = -1 Then
            ' all the items, organized in a row
            MinIndex = 1
            MaxIndex = MSOptPipeOutput.NumItems
        Else
            MinIndex = 1
            MaxIndex = NumDataObjs
        End If

        ' There is no Case Else, so an unrecognized InputType leaves every slot of TempStrArray
        ' untouched.
        Select Case InputType

            Case 1
                ' material multivalued string
                For I = MinIndex To MaxIndex

                    ' UseFile goes in the seventh argument position here, with False in the sixth,
                    ' which is the reverse of the calls in GetPipeOptOutputVars.
                    GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, InputType, 0, False, UseFile, PipeIndex, TempDouble, Code)

                    If PipeIndex > 0 Then
                        ' Material is shown only for discrete or dependent pipes at optimization
                        ' level 4 or higher.
                        If PipeObj(PipeIndex).IsPipeDiscreteOrDependent = True And OptimizationData.OptimizeLevel >= 4 Then
                            TempStrArray(I) = PipeObj(PipeIndex).Material
                        Else
                            TempStrArray(I) = GetSpecialOutputTextNA()
                        End If
                    Else
                        ' With no pipe for this row, the text code from the lookup is shown as it
                        ' stands.
                        TempStrArray(I) = Code
                    End If

                Next I

            Case 2
                ' size (multival. str)
                For I = MinIndex To MaxIndex

                    GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, InputType, 0, False, UseFile, PipeIndex, TempDouble, Code)

                    If PipeIndex > 0 Then
                        If PipeObj(PipeIndex).IsPipeDiscreteOrDependent = True And OptimizationData.OptimizeLevel >= 4 Then
                            ' This column shows the solver size, while InputType 17 shows the
                            ' pipe's Size property.
                            TempStrArray(I) = PipeObj(PipeIndex).SolverSize
                        Else
                            TempStrArray(I) = GetSpecialOutputTextNA()
                        End If
                    Else
                        TempStrArray(I) = Code
                    End If

                Next I

            Case 3
                ' material category
                For I = MinIndex To MaxIndex

                    GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, InputType, 0, False, UseFile, PipeIndex, TempDouble, Code)

                    If PipeIndex > 0 Then
                        If PipeObj(PipeIndex).IsPipeDiscreteOrDependent = True And OptimizationData.OptimizeLevel >= 4 Then
                            TempStrArray(I) = PipeObj(PipeIndex).SolverMaterialType
                        Else
                            TempStrArray(I) = GetSpecialOutputTextNA()
                        End If
                    Else
                        TempStrArray(I) = Code
                    End If

                Next I

            Case 7
                ' link reference
                For I = MinIndex To MaxIndex

                    GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, InputType, 0, False, UseFile, PipeIndex, TempDouble, Code)

                    If PipeIndex > 0 Then
                        ' Link text is produced for every resolved pipe, with no level or geometry
                        ' check; the optimize flag and link data decide the wording.
                        TempStrArray(I) = GetPipeLinkCSGText(PipeObj(PipeIndex).OptimizeFlag, PipeObj(PipeIndex).LinkData, PipeIndex)
                    Else
                        TempStrArray(I) = Code
                    End If

                Next I

            Case 8
                ' pipe id, called the name
                For I = MinIndex To MaxIndex

                    ' The name column passes False for both file flags, so UseFile never affects
                    ' it.
                    GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, InputType, 0, False, False, PipeIndex, TempDouble, Code)

                    If PipeIndex > 0 Then
                        TempStrArray(I) = PipeObj(PipeIndex).Name
                    Else
                        ' Unlike the other string columns, a row with no pipe shows the
                        ' not-available text rather than the lookup Code.
                        TempStrArray(I) = GetSpecialOutputTextNA()
                    End If

                Next I

            Case 14
                ' cont diam number
                For I = MinIndex To MaxIndex

                    GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, InputType, 0, False, UseFile, PipeIndex, TempDouble, Code)

                    If PipeIndex > 0 Then
                        ' The continuous diameter count applies only to circular pipes, and the
                        ' width and height counts below apply only to square ones.
                        If PipeObj(PipeIndex).IsPipeDiscreteOrDependent = True And OptimizationData.OptimizeLevel >= 4 And PipeObj(PipeIndex).Geometry = GeometryEnum.geomCircle Then
                            If PipeObj(PipeIndex).DiaNumDiscreteFromCont > 0 Then
                                ' Positive counts get an explicit plus sign, for example 2 becomes
                                ' "+2"; zero and other values are shown by ToSTR alone.
                                TempStrArray(I) = "+" & ToSTR(PipeObj(PipeIndex).DiaNumDiscreteFromCont)
                            Else
                                TempStrArray(I) = ToSTR(PipeObj(PipeIndex).DiaNumDiscreteFromCont)
                            End If
                        Else
                            TempStrArray(I) = GetSpecialOutputTextNA()
                        End If
                    Else
                        TempStrArray(I) = Code
                    End If

                Next I

            Case 15
                ' cont width number
                For I = MinIndex To MaxIndex

                    GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, InputType, 0, False, UseFile, PipeIndex, TempDouble, Code)

                    If PipeIndex > 0 Then
                        If PipeObj(PipeIndex).IsPipeDiscreteOrDependent = True And OptimizationData.OptimizeLevel >= 4 And PipeObj(PipeIndex).Geometry = GeometryEnum.geomSquare Then
                            If PipeObj(PipeIndex).WidthNumDiscreteFromCont > 0 Then
                                ' Same sign rule as the diameter count, applied to the width
                                ' count.
                                TempStrArray(I) = "+" & ToSTR(PipeObj(PipeIndex).WidthNumDiscreteFromCont)
                            Else
                                TempStrArray(I) = ToSTR(PipeObj(PipeIndex).WidthNumDiscreteFromCont)
                            End If
                        Else
                            TempStrArray(I) = GetSpecialOutputTextNA()
                        End If
                    Else
                        TempStrArray(I) = Code
                    End If

                Next I

            Case 16
                ' cont height number
                For I = MinIndex To MaxIndex

                    GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, InputType, 0, False, UseFile, PipeIndex, TempDouble, Code)

                    If PipeIndex > 0 Then
                        If PipeObj(PipeIndex).IsPipeDiscreteOrDependent = True And OptimizationData.OptimizeLevel >= 4 And PipeObj(PipeIndex).Geometry = GeometryEnum.geomSquare Then
                            If PipeObj(PipeIndex).HeightNumDiscreteFromCont > 0 Then
                                ' Same sign rule, applied to the height count.
                                TempStrArray(I) = "+" & ToSTR(PipeObj(PipeIndex).HeightNumDiscreteFromCont)
                            Else
                                TempStrArray(I) = ToSTR(PipeObj(PipeIndex).HeightNumDiscreteFromCont)
                            End If
                        Else
                            TempStrArray(I) = GetSpecialOutputTextNA()
                        End If
                    Else
                        TempStrArray(I) = Code
                    End If

                Next I

            Case 17
                ' discrete size
                For I = MinIndex To MaxIndex

                    GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, InputType, 0, False, UseFile, PipeIndex, TempDouble, Code)

                    If PipeIndex > 0 Then
                        If PipeObj(PipeIndex).IsPipeDiscreteOrDependent = True And OptimizationData.OptimizeLevel >= 4 Then
                            ' The pipe's Size property, not the solver size shown by InputType 2.
                            TempStrArray(I) = PipeObj(PipeIndex).Size
                        Else
                            TempStrArray(I) = GetSpecialOutputTextNA()
                        End If
                    Else
                        TempStrArray(I) = Code
                    End If

                Next I

            Case 18

                ' material type
                For I = MinIndex To MaxIndex

                    GetOptPipeIndexOrValueFromOutFile(Index, I, RowOptPipeIndex, InputType, 0, False, UseFile, PipeIndex, TempDouble, Code)

                    If PipeIndex > 0 Then
                        If PipeObj(PipeIndex).IsPipeDiscreteOrDependent = True And OptimizationData.OptimizeLevel >= 4 Then
                            ' MaterialType differs from InputType 3, which reads
                            ' SolverMaterialType.
                            TempStrArray(I) = PipeObj(PipeIndex).MaterialType
                        Else
                            TempStrArray(I) = GetSpecialOutputTextNA()
                        End If
                    Else
                        TempStrArray(I) = Code
                    End If

                Next I


        End Select

    End Sub

End Module
