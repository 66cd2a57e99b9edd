' Reads a sectioned text file, where each section opens with a header line such as "#$ ELEMENTS",
' into typed record objects kept in lists on this class. The constructor scans the file line by
' line. On a recognized header it hands the open StreamReader to the matching Load method, which
' pulls the section body through ReadSection, flattens it into tokens with ParseLines and maps
' token positions onto record properties. The CONTROL section has to come before the sections it
' counts, because every list loader uses its Num count to split the body into equal-sized records.
' After reading, the constructor logs any list whose size differs from its declared count, and the
' ToString overrides render records as labelled lines.
Imports System.Text.RegularExpressions
Imports System.Globalization
Imports System.Text

''' <summary>
''' Owns the parsed record lists, the per-kind counts from CONTROL, the unit data and the coordinate
''' table; all of them are filled while the constructor runs.
''' </summary>
Friend Class CaesarNeutralFile
#Region " Neutral File Class Definitions "

    ''' <summary>
    ''' One element record. Node numbers, seam weld and other codes are kept as Double exactly as
    ''' parsed. The Integer index fields come from the trailing block of the record, and nothing in
    ''' this class uses them to look up entries in the other lists.
    ''' </summary>
    Friend Class CNFElement
        Friend Property FromNode As Double
        Friend Property ToNode As Double
        Friend Property DeltaX As Double
        Friend Property DeltaY As Double
        Friend Property DeltaZ As Double
        Friend Property Diameter As Double
        Friend Property WallThickness As Double
        Friend Property InsulationThickness As Double
        Friend Property CorrosionAllowance As Double
        Friend Property Temperatures As Double()
        Friend Property Pressures As Double()
        Friend Property ElasticModulusCold As Double
        Friend Property PoissonRatio As Double
        Friend Property PipeDensity As Double
        Friend Property InsulationDensity As Double
        Friend Property FluidDensity As Double
        Friend Property MinusMillTolerance As Double
        Friend Property PlusMillTolerance As Double
        Friend Property SeamWeld As Double
        Friend Property HydroPressure As Double
        Friend Property ElasticModulusHot As Double()
        Friend Property wL As Double
        Friend Property AngleToEnd As Double
        Friend Property AngleFromEnd As Double
        Friend Property CladdingThickness As Double
        Friend Property CladdingDensity As Double
        Friend Property CladdingWeightLength As Double
        Friend Property RefractoryThickness As Double
        Friend Property RefractoryDensity As Double
        Friend Property BendIndex As Integer
        Friend Property RigidIndex As Integer
        Friend Property ExpansionJointIndex As Integer
        Friend Property RestraintIndex As Integer
        Friend Property DisplacementIndex As Integer
        Friend Property ForceIndex As Integer
        Friend Property UniformLoadIndex As Integer
        Friend Property WindLoadIndex As Integer
        Friend Property ElementOffsetIndex As Integer
        Friend Property AllowableStressIndex As Integer
        Friend Property IntersectionIndex As Integer
        Friend Property NodeNameIndex As Integer
        Friend Property ReducerIndex As Integer
        Friend Property FlangeIndex As Integer

        ''' <summary>
        ''' ReDim gives each array ten slots, 0 through 9, so the loader and ToString can address
        ''' entries 1 to 9 directly without an offset; slot 0 is never set. Lowering the bound below
        ''' 9 would make both throw IndexOutOfRangeException.
        ''' </summary>
        Friend Sub New()
            ReDim Temperatures(9)
            ReDim Pressures(9)
            ReDim ElasticModulusHot(9)
        End Sub

        ''' <summary>
        ''' Renders every property as a "label = value" line in declaration order, then a blank line
        ''' and the index block. Numbers are joined to text with &amp;, which formats through Visual
        ''' Basic's string conversion rather than through the en-US culture used for parsing.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder

            sb.AppendLine("From Node = " & FromNode)
            sb.AppendLine("To Node = " & ToNode)
            sb.AppendLine("Delta X = " & DeltaX)
            sb.AppendLine("Delta Y = " & DeltaY)
            sb.AppendLine("Delta Z = " & DeltaZ)
            sb.AppendLine("Diameter = " & Diameter)
            sb.AppendLine("Wall Thickness = " & WallThickness)
            sb.AppendLine("Insulation Thickness = " & InsulationThickness)
            sb.AppendLine("Corrosion Allowance = " & CorrosionAllowance)
            sb.AppendLine("Temperature #1 = " & Temperatures(1))
            sb.AppendLine("Temperature #2 = " & Temperatures(2))
            sb.AppendLine("Temperature #3 = " & Temperatures(3))
            sb.AppendLine("Temperature #4 = " & Temperatures(4))
            sb.AppendLine("Temperature #5 = " & Temperatures(5))
            sb.AppendLine("Temperature #6 = " & Temperatures(6))
            sb.AppendLine("Temperature #7 = " & Temperatures(7))
            sb.AppendLine("Temperature #8 = " & Temperatures(8))
            sb.AppendLine("Temperature #9 = " & Temperatures(9))
            sb.AppendLine("Pressure #1 = " & Pressures(1))
            sb.AppendLine("Pressure #2 = " & Pressures(2))
            sb.AppendLine("Pressure #3 = " & Pressures(3))
            sb.AppendLine("Pressure #4 = " & Pressures(4))
            sb.AppendLine("Pressure #5 = " & Pressures(5))
            sb.AppendLine("Pressure #6 = " & Pressures(6))
            sb.AppendLine("Pressure #7 = " & Pressures(7))
            sb.AppendLine("Pressure #8 = " & Pressures(8))
            sb.AppendLine("Pressure #9 = " & Pressures(9))
            sb.AppendLine("Elastic Modulus (Cold) = " & ElasticModulusCold)
            sb.AppendLine("Poisson's Ratio = " & PoissonRatio)
            sb.AppendLine("Pipe Density = " & PipeDensity)
            sb.AppendLine("Insulation Density = " & InsulationDensity)
            sb.AppendLine("Fluid Density = " & FluidDensity)
            sb.AppendLine("Minus Mill Tolerance = " & MinusMillTolerance)
            sb.AppendLine("Plus Mill Tolerance = " & PlusMillTolerance)
            ' SeamWeld is held as a Double and converted with CInt before the lookup, which rounds
            ' to the nearest integer with halves going to even, so 2.5 would be passed as 2.
            sb.AppendLine("Seam Weld = " & CaesarHelper.GetSeamWeldString(CInt(SeamWeld)))
            sb.AppendLine("Hydro Pressure = " & HydroPressure)
            sb.AppendLine("Elastic Modulus (Hot #1) = " & ElasticModulusHot(1))
            sb.AppendLine("Elastic Modulus (Hot #2) = " & ElasticModulusHot(2))
            sb.AppendLine("Elastic Modulus (Hot #3) = " & ElasticModulusHot(3))
            sb.AppendLine("Elastic Modulus (Hot #4) = " & ElasticModulusHot(4))
            sb.AppendLine("Elastic Modulus (Hot #5) = " & ElasticModulusHot(5))
            sb.AppendLine("Elastic Modulus (Hot #6) = " & ElasticModulusHot(6))
            sb.AppendLine("Elastic Modulus (Hot #7) = " & ElasticModulusHot(7))
            sb.AppendLine("Elastic Modulus (Hot #8) = " & ElasticModulusHot(8))
            sb.AppendLine("Elastic Modulus (Hot #9) = " & ElasticModulusHot(9))
            sb.AppendLine("wL Factor = " & wL)
            sb.AppendLine("Orientation Angle (To End) = " & AngleToEnd)
            sb.AppendLine("Orientation Angle (From End) = " & AngleFromEnd)
            sb.AppendLine("Cladding Thickness = " & CladdingThickness)
            sb.AppendLine("Cladding Density = " & CladdingDensity)
            sb.AppendLine("Cladding Weight/Length = " & CladdingWeightLength)
            sb.AppendLine("Refractory Thickness = " & RefractoryThickness)
            sb.AppendLine("Refractory Density = " & RefractoryDensity)
            sb.AppendLine()
            sb.AppendLine("Bend Index = " & BendIndex)
            sb.AppendLine("Rigid Index = " & RigidIndex)
            sb.AppendLine("Expansion Joint Index = " & ExpansionJointIndex)
            sb.AppendLine("Restraint Index = " & RestraintIndex)
            sb.AppendLine("Displacement Index = " & DisplacementIndex)
            sb.AppendLine("Force Index = " & ForceIndex)
            sb.AppendLine("Uniform Load Index = " & UniformLoadIndex)
            sb.AppendLine("Wind Load Index = " & WindLoadIndex)
            sb.AppendLine("Element Offset Index = " & ElementOffsetIndex)
            sb.AppendLine("Allowable Stress Index = " & AllowableStressIndex)
            sb.AppendLine("Intersection Index = " & IntersectionIndex)
            sb.AppendLine("Node Name Index = " & NodeNameIndex)
            sb.AppendLine("Reducer Index = " & ReducerIndex)
            sb.AppendLine("Flange Index = " & FlangeIndex)

            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' Holds the two name tokens of a NODENAME record as strings. When the record has only one
    ''' token, the loader sets ToNode to "0".
    ''' </summary>
    Friend Class CNFNodeName
        Friend Property FromNode As String
        Friend Property ToNode As String
    End Class

    ''' <summary>
    ''' One bend record, read from thirteen tokens in declaration order. Type and SeamWeld are
    ''' numeric codes that ToString passes through CaesarHelper after CInt.
    ''' </summary>
    Friend Class CNFBend
        Friend Property Radius As Double
        Friend Property Type As Double
        Friend Property AngleToNode1 As Double
        Friend Property Node1 As Double
        Friend Property AngleToNode2 As Double
        Friend Property Node2 As Double
        Friend Property AngleToNode3 As Double
        Friend Property Node3 As Double
        Friend Property MiterCuts As Double
        Friend Property FittingThickness As Double
        Friend Property SeamWeld As Double
        Friend Property FlexibilityFactor As Double
        Friend Property WeldStrengthReductionFactor As Double

        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder

            sb.AppendLine("Radius = " & Radius)
            sb.AppendLine("Type = " & CaesarHelper.GetBendTypeString(CInt(Type)))
            sb.AppendLine("Angle to Node #1 = " & AngleToNode1)
            sb.AppendLine("Node #1 = " & Node1)
            sb.AppendLine("Angle to Node #2 = " & AngleToNode2)
            sb.AppendLine("Node #2 = " & Node2)
            sb.AppendLine("Angle to Node #3 = " & AngleToNode3)
            sb.AppendLine("Node #3 = " & Node3)
            sb.AppendLine("# Miter Cuts = " & MiterCuts)
            sb.AppendLine("Fitting Thickness = " & FittingThickness)
            sb.AppendLine("Seam Weld = " & CaesarHelper.GetSeamWeldString(CInt(SeamWeld)))
            sb.AppendLine("Flexibility Factor (K) = " & FlexibilityFactor)
            sb.AppendLine("Weld Strength Reduction Factor (WL) = " & WeldStrengthReductionFactor)

            Return sb.ToString
        End Function

    End Class

    ''' <summary>
    ''' Rigid record. Only the first token of its block, the weight, is read; any further tokens in
    ''' the block are ignored.
    ''' </summary>
    Friend Class CNFRigid
        Friend Property Weight As Double

        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder

            sb.AppendLine("Weight = " & Weight)

            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' Expansion joint record, read from five consecutive tokens in the order the properties are
    ''' declared here.
    ''' </summary>
    Friend Class CNFExpansionJoint
        Friend Property AxialStiffness As Double
        Friend Property TransverseStiffness As Double
        Friend Property BendingStiffness As Double
        Friend Property TorsionalStiffness As Double
        Friend Property Diameter As Double

        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder

            sb.AppendLine("Axial Stiffness = " & AxialStiffness)
            sb.AppendLine("Transverse Stiffness = " & TransverseStiffness)
            sb.AppendLine("Bending Stiffness = " & BendingStiffness)
            sb.AppendLine("Torsional Stiffness = " & TorsionalStiffness)
            sb.AppendLine("Diameter = " & Diameter)

            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' Restraint record of nine tokens. The three direction cosines are stored exactly as read, and
    ''' nothing here normalizes them to unit length.
    ''' </summary>
    Friend Class CNFRestraint
        Friend Property Node As Double
        Friend Property Type As Double
        Friend Property Stiffness As Double
        Friend Property Gap As Double
        Friend Property FrictionCoeff As Double
        Friend Property ConnectingNode As Double
        Friend Property CosX As Double
        Friend Property CosY As Double
        Friend Property CosZ As Double

        ''' <summary>
        ''' Type is rounded by CInt before CaesarHelper turns it into text, so only whole-number
        ''' codes map one-to-one onto labels.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("Node = " & Node)
            sb.AppendLine("Type = " & CaesarHelper.GetRestraintTypeString(CInt(Type)))
            sb.AppendLine("Stiffness = " & Stiffness)
            sb.AppendLine("Gap = " & Gap)
            sb.AppendLine("Friction Coefficient = " & FrictionCoeff)
            sb.AppendLine("Connecting Node = " & ConnectingNode)
            sb.AppendLine("X-direction Cosine = " & CosX)
            sb.AppendLine("Y-direction Cosine = " & CosY)
            sb.AppendLine("Z-direction Cosine = " & CosZ)
            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' A pair of nodes, each with nine six-value vectors. The loader fills slots 1 to 9 of both
    ''' arrays from a single record of 110 tokens.
    ''' </summary>
    Friend Class CNFDisplacement
        ''' <summary>
        ''' Six values stored positionally. Callers must pass them in DX, DY, DZ, RX, RY, RZ order,
        ''' because the constructor assigns by argument position and nothing checks names.
        ''' </summary>
        Friend Class CNFVector
            Friend Property DX As Double
            Friend Property DY As Double
            Friend Property DZ As Double
            Friend Property RX As Double
            Friend Property RY As Double
            Friend Property RZ As Double

            Friend Sub New(dx As Double, dy As Double, dz As Double, rx As Double, ry As Double, rz As Double)
                Me.DX = dx
                Me.DY = dy
                Me.DZ = dz
                Me.RX = rx
                Me.RY = ry
                Me.RZ = rz
            End Sub
        End Class

        Friend Property FirstNode As Double
        Friend Property FirstVectors As CNFVector()
        Friend Property SecondNode As Double
        Friend Property SecondVectors As CNFVector()

        ''' <summary>
        ''' The arrays hold references and start with Nothing in slots 0 to 9. ToString dereferences
        ''' slots 1 to 9, so it needs every one of those filled first, as LoadDisplacements does.
        ''' </summary>
        Friend Sub New()
            ReDim FirstVectors(9)
            ReDim SecondVectors(9)
        End Sub

        ''' <summary>
        ''' Prints the first node and its nine vectors, a blank line, then the second node and its
        ''' nine vectors; a vector line looks like "Vector #2 = (0, 0, 1.5, 0, 0, 0)".
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("First Node = " & FirstNode)
            ' The loop starts at 1 because slot 0 is never filled and stays Nothing; starting at 0
            ' would throw NullReferenceException on the first member access.
            For i = 1 To 9
                sb.AppendLine(String.Format("Vector #{0} = ({1}, {2}, {3}, {4}, {5}, {6})",
                                            i, FirstVectors(i).DX, FirstVectors(i).DY, FirstVectors(i).DZ,
                                            FirstVectors(i).RX, FirstVectors(i).RY, FirstVectors(i).RZ))
            Next
            sb.AppendLine()
            sb.AppendLine("Second Node = " & SecondNode)
            For i = 1 To 9
                sb.AppendLine(String.Format("Vector #{0} = ({1}, {2}, {3}, {4}, {5}, {6})",
                                            i, SecondVectors(i).DX, SecondVectors(i).DY, SecondVectors(i).DZ,
                                            SecondVectors(i).RX, SecondVectors(i).RY, SecondVectors(i).RZ))
            Next

            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' Same two-node, nine-vector layout as CNFDisplacement, holding force components FX to FZ
    ''' followed by moments MX to MZ. The nested CNFVector is its own type, so the two vector kinds
    ''' cannot be mixed up by assignment.
    ''' </summary>
    Friend Class CNFForceMoment
        Friend Class CNFVector
            Friend Property FX As Double
            Friend Property FY As Double
            Friend Property FZ As Double
            Friend Property MX As Double
            Friend Property MY As Double
            Friend Property MZ As Double

            Friend Sub New(fx As Double, fy As Double, fz As Double, mx As Double, my As Double, mz As Double)
                Me.FX = fx
                Me.FY = fy
                Me.FZ = fz
                Me.MX = mx
                Me.MY = my
                Me.MZ = mz
            End Sub
        End Class

        Friend Property FirstNode As Double
        Friend Property FirstVectors As CNFVector()
        Friend Property SecondNode As Double
        Friend Property SecondVectors As CNFVector()

        ''' <summary>
        ''' As with displacements, slots 1 to 9 must be filled before ToString runs, because the
        ''' loops there dereference each one.
        ''' </summary>
        Friend Sub New()
            ReDim FirstVectors(9)
            ReDim SecondVectors(9)
        End Sub

        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("First Node = " & FirstNode)
            For i = 1 To 9
                sb.AppendLine(String.Format("Vector #{0} = ({1}, {2}, {3}, {4}, {5}, {6})",
                                            i, FirstVectors(i).FX, FirstVectors(i).FY, FirstVectors(i).FZ,
                                            FirstVectors(i).MX, FirstVectors(i).MY, FirstVectors(i).MZ))
            Next

            sb.AppendLine()
            sb.AppendLine("Second Node = " & SecondNode)
            For i = 1 To 9
                sb.AppendLine(String.Format("Vector #{0} = ({1}, {2}, {3}, {4}, {5}, {6})",
                                            i, SecondVectors(i).FX, SecondVectors(i).FY, SecondVectors(i).FZ,
                                            SecondVectors(i).MX, SecondVectors(i).MY, SecondVectors(i).MZ))
            Next

            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' Three sets, each of UX, UY, UZ and a G-flag, read as twelve consecutive tokens with set 1
    ''' first.
    ''' </summary>
    Friend Class CNFUniformLoad
        Friend Property UX1 As Double
        Friend Property UY1 As Double
        Friend Property UZ1 As Double
        Friend Property Gflag1 As Double
        Friend Property UX2 As Double
        Friend Property UY2 As Double
        Friend Property UZ2 As Double
        Friend Property Gflag2 As Double
        Friend Property UX3 As Double
        Friend Property UY3 As Double
        Friend Property UZ3 As Double
        Friend Property Gflag3 As Double

        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("UX1 = " & UX1)
            sb.AppendLine("UY1 = " & UY1)
            sb.AppendLine("UZ1 = " & UZ1)
            sb.AppendLine("G-flag 1 = " & Gflag1)
            sb.AppendLine()
            sb.AppendLine("UX2 = " & UX2)
            sb.AppendLine("UY2 = " & UY2)
            sb.AppendLine("UZ2 = " & UZ2)
            sb.AppendLine("G-flag 2 = " & Gflag2)
            sb.AppendLine()
            sb.AppendLine("UX3 = " & UX3)
            sb.AppendLine("UY3 = " & UY3)
            sb.AppendLine("UZ3 = " & UZ3)
            sb.AppendLine("G-flag 3 = " & Gflag3)
            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' Six tokens in declaration order. EntryType is a code rendered through CaesarHelper, and
    ''' ShapeFactor is printed under a label that also names it as the wave drag coefficient.
    ''' </summary>
    Friend Class CNFWindLoad
        Friend Property EntryType As Double
        Friend Property ShapeFactor As Double
        Friend Property AddedMassCoeff As Double
        Friend Property LiftCoeff As Double
        Friend Property MarineGrowth As Double
        Friend Property MarineGrowthDensity As Double

        Public Overrides Function ToString() As String
            Dim sb As New StringBuilder
            sb.AppendLine("Entry Type = " & CaesarHelper.GetWindLoadEntryTypeString(CInt(EntryType)))
            sb.AppendLine("Shape Factor / Wave Drag Coefficient = " & ShapeFactor)
            sb.AppendLine("Added Mass Coefficient = " & AddedMassCoeff)
            sb.AppendLine("Lift Coefficient = " & LiftCoeff)
            sb.AppendLine("Marine Growth = " & MarineGrowth)
            sb.AppendLine("Marine Growth Density = " & MarineGrowthDensity)
            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' Six offsets: the three FROM-node components first, then the three TO-node components,
    ''' matching token order 0 to 5.
    ''' </summary>
    Friend Class CNFElementOffset
        Friend Property ElementFromNodeOffsetX As Double
        Friend Property ElementFromNodeOffsetY As Double
        Friend Property ElementFromNodeOffsetZ As Double
        Friend Property ElementToNodeOffsetX As Double
        Friend Property ElementToNodeOffsetY As Double
        Friend Property ElementToNodeOffsetZ As Double

        Public Overrides Function ToString() As String
            Dim sb As New StringBuilder

            sb.AppendLine("Element FROM node offset in X-direction = " & ElementFromNodeOffsetX)
            sb.AppendLine("Element FROM node offset in Y-direction = " & ElementFromNodeOffsetY)
            sb.AppendLine("Element FROM node offset in Z-direction = " & ElementFromNodeOffsetZ)
            sb.AppendLine("Element TO node offset in X-direction = " & ElementToNodeOffsetX)
            sb.AppendLine("Element TO node offset in Y-direction = " & ElementToNodeOffsetY)
            sb.AppendLine("Element TO node offset in Z-direction = " & ElementToNodeOffsetZ)
            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' The largest record, at 126 tokens. Hot stresses, reduction factors, Sy values and UTS values
    ''' use slots 1 to 9. The ten fatigue arrays use slots 1 to 8, and each cycle array pairs with
    ''' the stress array of the same class by slot number.
    ''' </summary>
    Friend Class CNFAllowableStress
        Friend Property ColdAllowableStress As Double
        Friend Property HotAllowableStresses As Double()
        Friend Property ReductionFactors As Double()
        Friend Property Eff As Double
        Friend Property Sy As Double
        Friend Property Fac As Double
        Friend Property Pmax As Double
        Friend Property PipingCodeID As Double
        Friend Property ButtWeldCycles As Double()
        Friend Property ButtWeldStresses As Double()
        Friend Property FilletWeldCycles As Double()
        Friend Property FilletWeldStresses As Double()
        Friend Property ClassFCycles As Double()
        Friend Property ClassFStresses As Double()
        Friend Property ClassGCycles As Double()
        Friend Property ClassGStresses As Double()
        Friend Property ClassWCycles As Double()
        Friend Property ClassWStresses As Double()
        Friend Property ElasticModulusCorrection As Double
        Friend Property Item106 As Double
        Friend Property UTSAmbient As Double
        Friend Property AllowableSyStValue As Double
        Friend Property SyValues As Double()
        Friend Property UTSValues As Double()

        ''' <summary>
        ''' The bounds 9 and 8 match the loops in LoadAllowableStresses and ToString; lowering
        ''' either would make those loops throw.
        ''' </summary>
        Friend Sub New()
            ReDim HotAllowableStresses(9)
            ReDim ReductionFactors(9)
            ReDim ButtWeldCycles(8)
            ReDim ButtWeldStresses(8)
            ReDim FilletWeldCycles(8)
            ReDim FilletWeldStresses(8)
            ReDim ClassFCycles(8)
            ReDim ClassFStresses(8)
            ReDim ClassGCycles(8)
            ReDim ClassGStresses(8)
            ReDim ClassWCycles(8)
            ReDim ClassWStresses(8)
            ReDim SyValues(9)
            ReDim UTSValues(9)
        End Sub

        ''' <summary>
        ''' Cycle and stress arrays are printed side by side per slot, for example "Butt-Weld
        ''' Cycle/Stress Pair #1 = 1000 / 30000", so both arrays of a class must be filled to the
        ''' same length.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder

            sb.AppendLine("Cold Allowable Stress = " & ColdAllowableStress)
            For i = 1 To 9
                sb.AppendLine("Hot Allowable Stress #" & i & " = " & HotAllowableStresses(i))
            Next
            For i = 1 To 9
                sb.AppendLine("Reduction Factor #" & i & " = " & ReductionFactors(i))
            Next
            sb.AppendLine("Eff = " & Eff)
            sb.AppendLine("Sy = " & Sy)
            sb.AppendLine("Fac = " & Fac)
            sb.AppendLine("Pmax = " & Pmax)
            sb.AppendLine("Piping Code ID = " & PipingCodeID)

            For i = 1 To 8
                sb.AppendLine(String.Format("Butt-Weld Cycle/Stress Pair #{0} = {1} / {2}", i, ButtWeldCycles(i), ButtWeldStresses(i)))
            Next
            For i = 1 To 8
                sb.AppendLine(String.Format("Fillet-Weld Cycle/Stress Pair #{0} = {1} / {2}", i, FilletWeldCycles(i), FilletWeldStresses(i)))
            Next
            For i = 1 To 8
                sb.AppendLine(String.Format("Class F Cycle/Stress Pair #{0} = {1} / {2}", i, ClassFCycles(i), ClassFStresses(i)))
            Next
            For i = 1 To 8
                sb.AppendLine(String.Format("Class G Cycle/Stress Pair #{0} = {1} / {2}", i, ClassGCycles(i), ClassGStresses(i)))
            Next
            For i = 1 To 8
                sb.AppendLine(String.Format("Class W Cycle/Stress Pair #{0} = {1} / {2}", i, ClassWCycles(i), ClassWStresses(i)))
            Next

            sb.AppendLine("Elastic Modulus Correction = " & ElasticModulusCorrection)
            sb.AppendLine("Item 106 = " & Item106)
            sb.AppendLine("UTS Ambient = " & UTSAmbient)
            sb.AppendLine("Allowable Sy/St Value = " & AllowableSyStValue)
            For i = 1 To 9
                sb.AppendLine("SY Value #" & i & " = " & SyValues(i))
            Next
            For i = 1 To 9
                sb.AppendLine("UTS Value #" & i & " = " & UTSValues(i))
            Next
            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' Intersection record. The loader fills Node through PressureIndex from tokens 0 to 17, and
    ''' Notes1, Notes2, AxialIndex and TorsionIndex from tokens 22 to 25. Type is printed as the raw
    ''' number, not through CaesarHelper.
    ''' </summary>
    Friend Class CNFIntersection
        Friend Property Node As Double
        Friend Property Type As Double
        Friend Property InPlaneSIF As Double
        Friend Property OutPlaneSIF As Double
        Friend Property Weld As Double
        Friend Property Fillet As Double
        Friend Property PadThickness As Double
        Friend Property FittingOutsideRadius As Double
        Friend Property CrotchRadius As Double
        Friend Property WeldID As Double
        Friend Property B1 As Double
        Friend Property B2 As Double
        Friend Property InPlaneIndex As Double
        Friend Property OutPlaneIndex As Double
        Friend Property TorsionSIF As Double
        Friend Property AxialSIF As Double
        Friend Property PressureSIF As Double
        Friend Property PressureIndex As Double
        Friend Property Notes1 As Double
        Friend Property Notes2 As Double
        Friend Property AxialIndex As Double
        Friend Property TorsionIndex As Double

        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder

            sb.AppendLine("Node = " & Node)
            sb.AppendLine("Type = " & Type)
            sb.AppendLine("In-Plane SIF = " & InPlaneSIF)
            sb.AppendLine("Out-Plane SIF = " & OutPlaneSIF)
            sb.AppendLine("Circumferential Weld Mismatch = " & Weld)
            sb.AppendLine("Fillet Leg Length = " & Fillet)
            sb.AppendLine("Pad Thickness = " & PadThickness)
            sb.AppendLine("Fitting Outside Radius = " & FittingOutsideRadius)
            sb.AppendLine("Crotch Radius = " & CrotchRadius)
            sb.AppendLine("Weld ID = " & WeldID)
            sb.AppendLine("B1 = " & B1)
            sb.AppendLine("B2 = " & B2)
            sb.AppendLine("In-Plane Index = " & InPlaneIndex)
            sb.AppendLine("Out-Plane Index = " & OutPlaneIndex)
            sb.AppendLine("Torsion SIF = " & TorsionSIF)
            sb.AppendLine("Axial SIF = " & AxialSIF)
            sb.AppendLine("Pressure SIF = " & PressureSIF)
            sb.AppendLine("Pressure Index = " & PressureIndex)
            sb.AppendLine("Notes #1 = " & Notes1)
            sb.AppendLine("Notes #2 = " & Notes2)
            sb.AppendLine("Axial Index = " & AxialIndex)
            sb.AppendLine("Torsion Index = " & TorsionIndex)

            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' Reducer record, read from five consecutive tokens in declaration order.
    ''' </summary>
    Friend Class CNFReducer
        Friend Property SecondDiameter As Double
        Friend Property SecondThickness As Double
        Friend Property AlphaAngle As Double
        Friend Property R1 As Double
        Friend Property R2 As Double

        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder

            sb.AppendLine("Second Diameter = " & SecondDiameter)
            sb.AppendLine("Second Thickness = " & SecondThickness)
            sb.AppendLine("Alpha Angle = " & AlphaAngle)
            sb.AppendLine("R1 = " & R1)
            sb.AppendLine("R2 = " & R2)

            Return sb.ToString
        End Function

    End Class

    ''' <summary>
    ''' Flange record with two layouts chosen by Method. When Method is 0 it carries ClassName plus
    ''' 24 temperature and 24 pressure entries. Otherwise it carries BoltArea, SYC, nine SY values
    ''' and ClassName. The properties of the unused layout keep their defaults.
    ''' </summary>
    Friend Class CNFFlange
        Friend Property FromTo As Double
        Friend Property Method As Double

        Friend Property Diameter As Double
        Friend Property BoltArea As Double
        Friend Property SYC As Double
        Friend Property SY As Double()

        Friend Property ClassName As String
        Friend Property Temperatures As Double()
        Friend Property Pressures As Double()

        ''' <summary>
        ''' SY uses slots 1 to 9 and the two tables use slots 1 to 24; slot 0 of each is never set.
        ''' </summary>
        Friend Sub New()
            ReDim SY(9)
            ReDim Temperatures(24)
            ReDim Pressures(24)
        End Sub

        ''' <summary>
        ''' The Method = 0 test mirrors the one in LoadFlanges, so the two must change together, or
        ''' ToString would print the empty defaults of the layout that was not loaded.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder

            sb.AppendLine("From/To = " & CaesarHelper.GetFlangeFromToString(CInt(FromTo)))
            sb.AppendLine("Method = " & CaesarHelper.GetFlangeMethodString(CInt(Method)))
            sb.AppendLine("Diameter = " & Diameter)

            ' Method is a Double compared with 0, so only an exact zero selects the table layout;
            ' 1 or 0.5 both print the bolt layout.
            If Method = 0 Then
                sb.AppendLine("Class Name = " & ClassName)

                For i = 1 To 24
                    sb.AppendLine("Temperature #" & i & " = " & Temperatures(i))
                Next

                For i = 1 To 24
                    sb.AppendLine("Pressure #" & i & " = " & Pressures(i))
                Next
            Else
                sb.AppendLine("Bolt Area = " & BoltArea)
                sb.AppendLine("SYC = " & SYC)

                For i = 1 To 9
                    sb.AppendLine("SY" & i & " = " & SY(i))
                Next

                sb.AppendLine("Class Name = " & ClassName)
            End If

            Return sb.ToString
        End Function

    End Class

    ''' <summary>
    ''' Equipment limit record of twelve tokens in declaration order. InteractionMethod is a code
    ''' rendered through CaesarHelper after CInt.
    ''' </summary>
    Friend Class CNFEquipmentLimit
        Friend Property Node As Double
        Friend Property LimitingLoadFX As Double
        Friend Property LimitingLoadFY As Double
        Friend Property LimitingLoadFZ As Double
        Friend Property LimitingLoadMX As Double
        Friend Property LimitingLoadMY As Double
        Friend Property LimitingLoadMZ As Double
        Friend Property ReferenceAxisCosX As Double
        Friend Property ReferenceAxisCosY As Double
        Friend Property ReferenceAxisCosZ As Double
        Friend Property FlangeRating As Double
        Friend Property InteractionMethod As Double

        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder

            sb.AppendLine("Node = " & Node)
            sb.AppendLine("Limiting Load Value FX = " & LimitingLoadFX)
            sb.AppendLine("Limiting Load Value FY = " & LimitingLoadFY)
            sb.AppendLine("Limiting Load Value FZ = " & LimitingLoadFZ)
            sb.AppendLine("Limiting Load Value MX = " & LimitingLoadMX)
            sb.AppendLine("Limiting Load Value MY = " & LimitingLoadMY)
            sb.AppendLine("Limiting Load Value MZ = " & LimitingLoadMZ)
            sb.AppendLine("Reference Axis Direction Cosine X = " & ReferenceAxisCosX)
            sb.AppendLine("Reference Axis Direction Cosine Y = " & ReferenceAxisCosY)
            sb.AppendLine("Reference Axis Direction Cosine Z = " & ReferenceAxisCosZ)
            sb.AppendLine("Flange Rating = " & FlangeRating)
            sb.AppendLine("Interaction Method = " & CaesarHelper.GetEquipmentLimitMethodString(CInt(InteractionMethod)))

            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' One node and its X, Y and Z values. Coords keys these objects by the node number converted
    ''' with CInt.
    ''' </summary>
    Friend Class Coord
        Friend Property Node As Double
        Friend Property X As Double
        Friend Property Y As Double
        Friend Property Z As Double

        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("Node = " & Node)
            sb.AppendLine("X = " & X)
            sb.AppendLine("Y = " & Y)
            sb.AppendLine("Z = " & Z)
            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' Twenty numeric conversion factors followed by twenty-four text labels, each label read from
    ''' its own line. Only LoadUnits creates this object, so UnitData stays Nothing when the file
    ''' has no UNITS section.
    ''' </summary>
    Friend Class CNFUnitData
        Friend Property LengthConversion As Double
        Friend Property ForceConversion As Double
        Friend Property MassConversion As Double
        Friend Property MomentInputConversion As Double
        Friend Property MomentOutputConversion As Double
        Friend Property StressConversion As Double
        Friend Property TemperatureConversion As Double
        Friend Property TemperatureOffset As Double
        Friend Property PressureConversion As Double
        Friend Property YoungModulusConversion As Double
        Friend Property PipeDensityConversion As Double
        Friend Property InsulationDensityConversion As Double
        Friend Property FluidDensityConversion As Double
        Friend Property TranslationalStiffnessConversion As Double
        Friend Property UniformLoadConversion As Double
        Friend Property WindLoadConversion As Double
        Friend Property ElevationConversion As Double
        Friend Property CompoundLengthConversion As Double
        Friend Property DiameterConversion As Double
        Friend Property WallThicknessConversion As Double
        Friend Property UnitSystem As String
        Friend Property NominalDiametersAllowed As String
        Friend Property LengthLabel As String
        Friend Property ForceLabel As String
        Friend Property MassLabel As String
        Friend Property MomentInputLabel As String
        Friend Property MomentOutputLabel As String
        Friend Property StressLabel As String
        Friend Property TemperatureLabel As String
        Friend Property TemperatureOffsetLabel As String
        Friend Property PressureLabel As String
        Friend Property YoungModulusLabel As String
        Friend Property PipeDensityLabel As String
        Friend Property InsulationDensityLabel As String
        Friend Property FluidDensityLabel As String
        Friend Property TranslationalStiffnessLabel As String
        Friend Property RotationalStiffnessLabel As String
        Friend Property UniformLoadLabel As String
        Friend Property GravitationalLoadLabel As String
        Friend Property WindLoadLabel As String
        Friend Property ElevationLabel As String
        Friend Property CompoundLengthLabel As String
        Friend Property DiameterLabel As String
        Friend Property WallThicknessLabel As String

        ''' <summary>
        ''' The factors are listed in a different sequence from the file, with ForceConversion
        ''' placed after PressureConversion; the labels follow in file order.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder

            sb.AppendLine("LengthConversion = " & LengthConversion)
            sb.AppendLine("MassConversion = " & MassConversion)
            sb.AppendLine("MomentInputConversion = " & MomentInputConversion)
            sb.AppendLine("MomentOutputConversion = " & MomentOutputConversion)
            sb.AppendLine("StressConversion = " & StressConversion)
            sb.AppendLine("TemperatureConversion = " & TemperatureConversion)
            sb.AppendLine("TemperatureOffset = " & TemperatureOffset)
            sb.AppendLine("PressureConversion = " & PressureConversion)
            sb.AppendLine("ForceConversion = " & ForceConversion)
            sb.AppendLine("YoungModulusConversion = " & YoungModulusConversion)
            sb.AppendLine("PipeDensityConversion = " & PipeDensityConversion)
            sb.AppendLine("InsulationDensityConversion = " & InsulationDensityConversion)
            sb.AppendLine("FluidDensityConversion = " & FluidDensityConversion)
            sb.AppendLine("TranslationalStiffnessConversion = " & TranslationalStiffnessConversion)
            sb.AppendLine("UniformLoadConversion = " & UniformLoadConversion)
            sb.AppendLine("WindLoadConversion = " & WindLoadConversion)
            sb.AppendLine("ElevationConversion = " & ElevationConversion)
            sb.AppendLine("CompoundLengthConversion = " & CompoundLengthConversion)
            sb.AppendLine("DiameterConversion = " & DiameterConversion)
            sb.AppendLine("WallThicknessConversion = " & WallThicknessConversion)

            sb.AppendLine("UnitSystem = " & UnitSystem)
            sb.AppendLine("NominalDiametersAllowed = " & NominalDiametersAllowed)
            sb.AppendLine("LengthLabel = " & LengthLabel)
            sb.AppendLine("ForceLabel = " & ForceLabel)
            sb.AppendLine("MassLabel = " & MassLabel)
            sb.AppendLine("MomentInputLabel = " & MomentInputLabel)
            sb.AppendLine("MomentOutputLabel = " & MomentOutputLabel)
            sb.AppendLine("StressLabel = " & StressLabel)
            sb.AppendLine("TemperatureLabel = " & TemperatureLabel)
            sb.AppendLine("TemperatureOffsetLabel = " & TemperatureOffsetLabel)
            sb.AppendLine("PressureLabel = " & PressureLabel)
            sb.AppendLine("YoungModulusLabel = " & YoungModulusLabel)
            sb.AppendLine("PipeDensityLabel = " & PipeDensityLabel)
            sb.AppendLine("InsulationDensityLabel = " & InsulationDensityLabel)
            sb.AppendLine("FluidDensityLabel = " & FluidDensityLabel)
            sb.AppendLine("TranslationalStiffnessLabel = " & TranslationalStiffnessLabel)
            sb.AppendLine("RotationalStiffnessLabel = " & RotationalStiffnessLabel)
            sb.AppendLine("UniformLoadLabel = " & UniformLoadLabel)
            sb.AppendLine("GravitationalLoadLabel = " & GravitationalLoadLabel)
            sb.AppendLine("WindLoadLabel = " & WindLoadLabel)
            sb.AppendLine("ElevationLabel = " & ElevationLabel)
            sb.AppendLine("CompoundLengthLabel = " & CompoundLengthLabel)
            sb.AppendLine("DiameterLabel = " & DiameterLabel)
            sb.AppendLine("WallThicknessLabel = " & WallThicknessLabel)


            Return sb.ToString
        End Function
    End Class

#End Region

    ''' <summary>
    ''' Counts declared by the CONTROL section. Each loader uses its count both to decide whether to
    ''' read at all and to divide the section body into records. The constructor compares the counts
    ''' with the list sizes afterwards. NumNozzles and NumHangers are only stored and printed.
    ''' </summary>
    Friend Property NumElements As Integer
    Friend Property NumNozzles As Integer
    Friend Property NumHangers As Integer
    Friend Property NumNodeNames As Integer
    Friend Property NumReducers As Integer
    Friend Property NumFlanges As Integer
    Friend Property NumBends As Integer
    Friend Property NumRigids As Integer
    Friend Property NumExpansionJoints As Integer
    Friend Property NumRestraints As Integer
    Friend Property NumDisplacements As Integer
    Friend Property NumForceMoments As Integer
    Friend Property NumUniformLoads As Integer
    Friend Property NumWindLoads As Integer
    Friend Property NumElementOffsets As Integer
    Friend Property NumAllowableStresses As Integer
    Friend Property NumIntersections As Integer
    ''' <summary>
    ''' Stored from CONTROL and printed by ToString; nothing in this class branches on it.
    ''' </summary>
    Friend Property IZUP As Integer
    Friend Property NumEquipmentLimits As Integer

    ''' <summary>
    ''' Records in file order, so list position i is the i-th record of its section. Each loader
    ''' clears its list first, so a repeated section replaces the earlier records rather than
    ''' appending to them.
    ''' </summary>
    Friend Property Elements As New List(Of CNFElement)
    Friend Property NodeNames As New List(Of CNFNodeName)
    Friend Property Bends As New List(Of CNFBend)
    Friend Property Rigids As New List(Of CNFRigid)
    Friend Property ExpansionJoints As New List(Of CNFExpansionJoint)
    Friend Property Restraints As New List(Of CNFRestraint)
    Friend Property Displacements As New List(Of CNFDisplacement)
    Friend Property ForceMoments As New List(Of CNFForceMoment)
    Friend Property UniformLoads As New List(Of CNFUniformLoad)
    Friend Property WindLoads As New List(Of CNFWindLoad)
    Friend Property ElementOffsets As New List(Of CNFElementOffset)
    Friend Property AllowableStresses As New List(Of CNFAllowableStress)
    Friend Property Intersections As New List(Of CNFIntersection)
    Friend Property Reducers As New List(Of CNFReducer)
    Friend Property Flanges As New List(Of CNFFlange)
    Friend Property EquipmentLimits As New List(Of CNFEquipmentLimit)
    ''' <summary>
    ''' Set only by LoadUnits; Nothing until a UNITS section has been read.
    ''' </summary>
    Friend Property UnitData As CNFUnitData

    ''' <summary>
    ''' Sorted by integer node number. SortedList.Add rejects a duplicate key with
    ''' ArgumentException, which stops LoadCoordinates at that line.
    ''' </summary>
    Friend Property Coords As SortedList(Of Integer, Coord) = New SortedList(Of Integer, Coord)

    ''' <summary>
    ''' Fixed en-US culture with user overrides disabled, passed to every Double.Parse so "." is the
    ''' decimal separator whatever the machine's regional settings. Without it, "1.5" could fail or
    ''' misparse on a system that uses a comma as the decimal mark. Integer.Parse in LoadControl
    ''' does not receive it.
    ''' </summary>
    Private CultureInfoObj As New CultureInfo("en-US", False)

    ''' <summary>
    ''' Reads the file once, top to bottom. Each line is trimmed and compared exactly with the known
    ''' headers, and a match passes the reader to a loader that consumes the section body. Lines
    ''' that match nothing are read and discarded here one at a time, including the bodies of
    ''' unknown sections and of sections whose loader returned early. A loader whose count is still
    ''' zero returns without reading, so CONTROL must precede the sections it counts.
    ''' </summary>
    Friend Sub New(filePath As String)
        Using file As System.IO.StreamReader = New System.IO.StreamReader(filePath)
            While Not file.EndOfStream
                Dim line = file.ReadLine.Trim

                Select Case line
                    Case "#$ CONTROL"
                        ' Each loader has its own Try, so a failure is logged and the scan moves
                        ' on. ReadSection takes the whole body before any parsing starts, so a
                        ' parse failure leaves no body lines for this loop, and records added
                        ' before the failure stay in the list.
                        Try
                            LoadControl(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ CONTROL")
                        End Try
                    Case "#$ ELEMENTS"
                        Try
                            ' LoadElements switches to On Error Resume Next, so parse failures
                            ' inside it are absorbed there and do not reach this Catch.
                            LoadElements(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ ELEMENTS")
                        End Try
                    Case "#$ NODENAME"
                        Try
                            LoadNodeNames(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ NODENAME")
                        End Try
                    Case "#$ BEND"
                        Try
                            LoadBends(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ BEND")
                        End Try
                    Case "#$ RIGID"
                        Try
                            LoadRigids(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ RIGID")
                        End Try
                    Case "#$ EXPJT"
                        Try
                            LoadExpansionJoints(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ EXPJT")
                        End Try
                    Case "#$ RESTRANT"
                        Try
                            LoadRestraints(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ RESTRANT")
                        End Try
                    Case "#$ DISPLMNT"
                        Try
                            LoadDisplacements(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ DISPLMNT")
                        End Try
                    Case "#$ FORCMNT"
                        Try
                            LoadForceMoments(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ FORCMNT")
                        End Try
                    Case "#$ UNIFORM"
                        Try
                            LoadUniformLoads(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ UNIFORM")
                        End Try
                    Case "#$ WIND"
                        Try
                            LoadWindLoads(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ WIND")
                        End Try
                    Case "#$ OFFSETS"
                        Try
                            LoadElementOffsets(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ OFFSETS")
                        End Try
                    Case "#$ ALLOWBLS"
                        Try
                            LoadAllowableStresses(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ ALLOWBLS")
                        End Try
                    Case "#$ SIF&TEES"
                        Try
                            LoadIntersections(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ SIF&TEES")
                        End Try
                    Case "#$ REDUCERS"
                        Try
                            LoadReducers(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ REDUCERS")
                        End Try
                    Case "#$ FLANGES"
                        Try
                            LoadFlanges(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ FLANGES")
                        End Try
                    Case "#$ EQUIPMNT"
                        Try
                            LoadEquipmentLimits(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ EQUIPMNT")
                        End Try
                    ' LoadMiscellanous reads nothing, so the body lines of this section fall
                    ' through to the loop above and are discarded one by one.
                    Case "#$ MISCEL_1"
                        Try
                            LoadMiscellanous(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ MISCEL_1")
                        End Try
                    Case "#$ UNITS"
                        Try
                            LoadUnits(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ UNITS")
                        End Try
                    ' Coordinates do not depend on any CONTROL count; this section can be read
                    ' wherever it appears.
                    Case "#$ COORDS"
                        Try
                            LoadCoordinates(file)
                        Catch
                            TransferDebug.DebugWriteline("Error Reading #$ COORDS")
                        End Try
                End Select
            End While
        End Using

        ' Each check compares the records actually loaded with the count CONTROL declared. A
        ' mismatch is only logged, so callers still receive a partly filled object. A section
        ' absent from the file while its count is nonzero also shows up here as an empty list.
        ' NumNozzles, NumHangers and IZUP are not checked.
        If Elements.Count <> NumElements Then
            TransferDebug.DebugWriteline("Count Mismatch ELEMENT")
        End If
        If NodeNames.Count <> NumNodeNames Then
            TransferDebug.DebugWriteline("Count Mismatch NODENAME")
        End If
        If Bends.Count <> NumBends Then
            TransferDebug.DebugWriteline("Count Mismatch BEND")
        End If
        If Rigids.Count <> NumRigids Then
            TransferDebug.DebugWriteline("Count Mismatch RIGID")
        End If
        If ExpansionJoints.Count <> NumExpansionJoints Then
            TransferDebug.DebugWriteline("Count Mismatch EXPJT")
        End If
        If Restraints.Count <> NumRestraints Then
            TransferDebug.DebugWriteline("Count Mismatch RESTRANT")
        End If
        If Displacements.Count <> NumDisplacements Then
            TransferDebug.DebugWriteline("Count Mismatch DISPLMNT")
        End If
        If ForceMoments.Count <> NumForceMoments Then
            TransferDebug.DebugWriteline("Count Mismatch FORCMNT")
        End If
        If UniformLoads.Count <> NumUniformLoads Then
            TransferDebug.DebugWriteline("Count Mismatch UNIFORM")
        End If
        If WindLoads.Count <> NumWindLoads Then
            TransferDebug.DebugWriteline("Count Mismatch WIND")
        End If
        If ElementOffsets.Count <> NumElementOffsets Then
            TransferDebug.DebugWriteline("Count Mismatch OFFSETS")
        End If
        If AllowableStresses.Count <> NumAllowableStresses Then
            TransferDebug.DebugWriteline("Count Mismatch ALLOWBLS")
        End If
        If Intersections.Count <> NumIntersections Then
            TransferDebug.DebugWriteline("Count Mismatch SIF&TEES")
        End If
        If Reducers.Count <> NumReducers Then
            TransferDebug.DebugWriteline("Count Mismatch REDUCERS")
        End If
        If Flanges.Count <> NumFlanges Then
            TransferDebug.DebugWriteline("Count Mismatch FLANGES")
        End If
        If EquipmentLimits.Count <> NumEquipmentLimits Then
            TransferDebug.DebugWriteline("Count Mismatch EQUIPMNT")
        End If
    End Sub

    ''' <summary>
    ''' Summarizes the declared counts from CONTROL rather than the sizes of the loaded lists, so it
    ''' reports what the file claims even when loading fell short.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine(NumElements & " Elements")
        sb.AppendLine(NumNozzles & " Nozzles")
        sb.AppendLine(NumHangers & " Spring Hangers")
        sb.AppendLine(NumNodeNames & " Node Names")
        sb.AppendLine(NumReducers & " Reducers")
        sb.AppendLine(NumFlanges & " Flanges")
        sb.AppendLine()
        sb.AppendLine(NumBends & " Bends")
        sb.AppendLine(NumRigids & " Rigids")
        sb.AppendLine(NumExpansionJoints & " Expansion Joints")
        sb.AppendLine(NumRestraints & " Restraints")
        sb.AppendLine(NumDisplacements & " Displacements")
        sb.AppendLine(NumForceMoments & " Force-Moments")
        sb.AppendLine(NumUniformLoads & " Uniform Loads")
        sb.AppendLine(NumWindLoads & " Wind Loads")
        sb.AppendLine(NumElementOffsets & " Element Offsets")
        sb.AppendLine(NumAllowableStresses & " Allowable Stresses")
        sb.AppendLine(NumIntersections & " Intersections")
        sb.AppendLine(NumEquipmentLimits & " Equipment Limits")
        sb.AppendLine()
        sb.AppendLine("IZUP = " & IZUP)
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Collects raw lines until end of file or until the next line starts with "#", leaving that
    ''' header unread for the constructor to match. Peek looks only at the first character, without
    ''' trimming, so a header indented with spaces does not end the section and is taken as body.
    ''' EndOfStream is tested first because Peek returns -1 at end of file, and Convert.ToChar
    ''' throws on -1.
    ''' </summary>
    Friend Function ReadSection(ByVal file As System.IO.StreamReader) As List(Of String)
        Dim list As List(Of String) = New List(Of String)
        While ((Not file.EndOfStream) AndAlso (Not Convert.ToChar(file.Peek) = "#"c))
            list.Add(file.ReadLine)
        End While

        Return list
    End Function

    ''' <summary>
    ''' Joins all lines with no separator, trims, collapses each run of whitespace to one space and
    ''' splits on it. For example, lines "  12  0 " and " 3 " become tokens "12", "0" and "3".
    ''' Tokens on adjacent lines stay apart only when the lines carry their own surrounding
    ''' whitespace, since nothing is inserted between them. An all-blank input yields a single empty
    ''' token.
    ''' </summary>
    Friend Function ParseLines(ByVal lines As List(Of String)) As String()
        Dim sb As New System.Text.StringBuilder
        For Each line In lines
            sb.Append(line)
        Next

        Return Regex.Replace(sb.ToString.Trim, "\s+", " ").Split(" "c)
    End Function

    ''' <summary>
    ''' Tokenizes lines startIndex through stopIndex - 1; the stop bound is exclusive. Adjacent
    ''' numbers can touch when a sign follows a digit, so a space is inserted before each "-" and
    ''' "+" and then removed again after "E" to keep exponents whole. For example, "1.5-2.0E-03"
    ''' becomes "1.5 -2.0E -03", then "1.5 -2.0E-03", giving "1.5" and "-2.0E-03". An empty range
    ''' yields an empty array.
    ''' </summary>
    Friend Function ParseLines(ByVal lines As List(Of String), ByVal startIndex As Integer, ByVal stopIndex As Integer) As String()
        Dim sb As New System.Text.StringBuilder
        For i = startIndex To stopIndex - 1
            ' The order of the Replace calls matters: the "E -" and "E +" repairs must run after
            ' the matching insertions, or the inserted spaces would stay inside exponents. Only an
            ' uppercase E is treated as an exponent marker here.
            sb.Append(lines(i).Replace("-", " -").Replace("E -", "E-").Replace("+", " +").Replace("E +", "E+"))
        Next

        ' Splitting on a single space with RemoveEmptyEntries treats any run of spaces as one
        ' separator. Tabs are not separators here, unlike the regex in the other overload.
        Return sb.ToString.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>
    ''' Uses the whitespace-collapsing overload over the whole section and expects at least 19
    ''' integer tokens in this fixed order. A short section throws at the first missing index,
    ''' leaving the counts already assigned in place and the later ones at zero. Integer.Parse here
    ''' uses the current culture and rejects a token written as "3.0".
    ''' </summary>
    Friend Sub LoadControl(ByVal file As System.IO.StreamReader)
        Dim values As String() = ParseLines(ReadSection(file))

        NumElements = Integer.Parse(values(0))
        NumNozzles = Integer.Parse(values(1))
        NumHangers = Integer.Parse(values(2))
        NumNodeNames = Integer.Parse(values(3))
        NumReducers = Integer.Parse(values(4))
        NumFlanges = Integer.Parse(values(5))
        NumBends = Integer.Parse(values(6))
        NumRigids = Integer.Parse(values(7))
        NumExpansionJoints = Integer.Parse(values(8))
        NumRestraints = Integer.Parse(values(9))
        NumDisplacements = Integer.Parse(values(10))
        NumForceMoments = Integer.Parse(values(11))
        NumUniformLoads = Integer.Parse(values(12))
        NumWindLoads = Integer.Parse(values(13))
        NumElementOffsets = Integer.Parse(values(14))
        NumAllowableStresses = Integer.Parse(values(15))
        NumIntersections = Integer.Parse(values(16))
        ' IZUP sits between the intersection and equipment-limit counts, so the equipment-limit
        ' count is the last value, at index 18.
        IZUP = Integer.Parse(values(17))
        NumEquipmentLimits = Integer.Parse(values(18))
    End Sub

    Friend Sub LoadElements(ByVal file As System.IO.StreamReader)
        ' Returning before ReadSection leaves the body to the constructor's loop, which discards
        ' it; if CONTROL has not been read yet, elements are skipped entirely.
        If NumElements = 0 Then Exit Sub

        ' From here on, a failing statement is skipped instead of thrown. A bad or absent token
        ' leaves that one property at its default and parsing continues with the next, so problems
        ' show only as odd values or through the count check in the constructor.
        On Error Resume Next
        ' Clearing keeps Elements(i) pointing at the record just added. Without it, a second
        ' ELEMENTS section would append, and With Elements(i) would overwrite earlier records
        ' instead.
        Elements.Clear()

        Dim lines = ReadSection(file)
        Dim linesPerElement = lines.Count \ NumElements
        Dim startIndex = 0

        For i = 0 To NumElements - 1
            ' Because the stop bound is exclusive, this covers exactly linesPerElement lines
            ' starting at startIndex.
            Dim line = ParseLines(lines, startIndex, startIndex + linesPerElement)

            Elements.Add(New CNFElement)
            With Elements(i)
                .FromNode = Double.Parse(line(0), CultureInfoObj)
                .ToNode = Double.Parse(line(1), CultureInfoObj)
                .DeltaX = Double.Parse(line(2), CultureInfoObj)
                .DeltaY = Double.Parse(line(3), CultureInfoObj)
                .DeltaZ = Double.Parse(line(4), CultureInfoObj)
                .Diameter = Double.Parse(line(5), CultureInfoObj)
                .WallThickness = Double.Parse(line(6), CultureInfoObj)
                .InsulationThickness = Double.Parse(line(7), CultureInfoObj)
                .CorrosionAllowance = Double.Parse(line(8), CultureInfoObj)
                ' Temperature n comes from token 8 + n and pressure n from token 17 + n; further
                ' on, hot modulus n comes from token 35 + n. So n = 1 reads tokens 9, 18 and 36,
                ' and n = 9 reads tokens 17, 26 and 44.
                .Temperatures(1) = Double.Parse(line(9), CultureInfoObj)
                .Temperatures(2) = Double.Parse(line(10), CultureInfoObj)
                .Temperatures(3) = Double.Parse(line(11), CultureInfoObj)
                .Temperatures(4) = Double.Parse(line(12), CultureInfoObj)
                .Temperatures(5) = Double.Parse(line(13), CultureInfoObj)
                .Temperatures(6) = Double.Parse(line(14), CultureInfoObj)
                .Temperatures(7) = Double.Parse(line(15), CultureInfoObj)
                .Temperatures(8) = Double.Parse(line(16), CultureInfoObj)
                .Temperatures(9) = Double.Parse(line(17), CultureInfoObj)

                .Pressures(1) = Double.Parse(line(18), CultureInfoObj)
                .Pressures(2) = Double.Parse(line(19), CultureInfoObj)
                .Pressures(3) = Double.Parse(line(20), CultureInfoObj)
                .Pressures(4) = Double.Parse(line(21), CultureInfoObj)
                .Pressures(5) = Double.Parse(line(22), CultureInfoObj)
                .Pressures(6) = Double.Parse(line(23), CultureInfoObj)
                .Pressures(7) = Double.Parse(line(24), CultureInfoObj)
                .Pressures(8) = Double.Parse(line(25), CultureInfoObj)
                .Pressures(9) = Double.Parse(line(26), CultureInfoObj)
                .ElasticModulusCold = Double.Parse(line(27), CultureInfoObj)
                .PoissonRatio = Double.Parse(line(28), CultureInfoObj)
                .PipeDensity = Double.Parse(line(29), CultureInfoObj)
                .InsulationDensity = Double.Parse(line(30), CultureInfoObj)
                .FluidDensity = Double.Parse(line(31), CultureInfoObj)
                .MinusMillTolerance = Double.Parse(line(32), CultureInfoObj)
                .PlusMillTolerance = Double.Parse(line(33), CultureInfoObj)
                .SeamWeld = Double.Parse(line(34), CultureInfoObj)
                .HydroPressure = Double.Parse(line(35), CultureInfoObj)
                .ElasticModulusHot(1) = Double.Parse(line(36), CultureInfoObj)
                .ElasticModulusHot(2) = Double.Parse(line(37), CultureInfoObj)
                .ElasticModulusHot(3) = Double.Parse(line(38), CultureInfoObj)
                .ElasticModulusHot(4) = Double.Parse(line(39), CultureInfoObj)
                .ElasticModulusHot(5) = Double.Parse(line(40), CultureInfoObj)
                .ElasticModulusHot(6) = Double.Parse(line(41), CultureInfoObj)
                .ElasticModulusHot(7) = Double.Parse(line(42), CultureInfoObj)
                .ElasticModulusHot(8) = Double.Parse(line(43), CultureInfoObj)
                .ElasticModulusHot(9) = Double.Parse(line(44), CultureInfoObj)
                .wL = Double.Parse(line(45), CultureInfoObj)
                .AngleToEnd = Double.Parse(line(46), CultureInfoObj)
                .AngleFromEnd = Double.Parse(line(47), CultureInfoObj)
                .CladdingThickness = Double.Parse(line(48), CultureInfoObj)
                .CladdingDensity = Double.Parse(line(49), CultureInfoObj)
                .CladdingWeightLength = Double.Parse(line(50), CultureInfoObj)
                .RefractoryThickness = Double.Parse(line(51), CultureInfoObj)
                .RefractoryDensity = Double.Parse(line(52), CultureInfoObj)
                ' Where the index block starts depends on the token count. With exactly 68 tokens
                ' the fourteen indices come from tokens 53 to 66. With any other count they come
                ' from 54 to 67, and token 53 is not read. Integer.Parse rejects a token written
                ' as "1.0", and On Error Resume Next then leaves that index at 0.
                If line.Length = 68 Then
                    .BendIndex = Integer.Parse(line(53), CultureInfoObj)
                    .RigidIndex = Integer.Parse(line(54), CultureInfoObj)
                    .ExpansionJointIndex = Integer.Parse(line(55), CultureInfoObj)
                    .RestraintIndex = Integer.Parse(line(56), CultureInfoObj)
                    .DisplacementIndex = Integer.Parse(line(57), CultureInfoObj)
                    .ForceIndex = Integer.Parse(line(58), CultureInfoObj)
                    .UniformLoadIndex = Integer.Parse(line(59), CultureInfoObj)
                    .WindLoadIndex = Integer.Parse(line(60), CultureInfoObj)
                    .ElementOffsetIndex = Integer.Parse(line(61), CultureInfoObj)
                    .AllowableStressIndex = Integer.Parse(line(62), CultureInfoObj)
                    .IntersectionIndex = Integer.Parse(line(63), CultureInfoObj)
                    .NodeNameIndex = Integer.Parse(line(64), CultureInfoObj)
                    .ReducerIndex = Integer.Parse(line(65), CultureInfoObj)
                    .FlangeIndex = Integer.Parse(line(66), CultureInfoObj)
                Else
                    .BendIndex = Integer.Parse(line(54), CultureInfoObj)
                    .RigidIndex = Integer.Parse(line(55), CultureInfoObj)
                    .ExpansionJointIndex = Integer.Parse(line(56), CultureInfoObj)
                    .RestraintIndex = Integer.Parse(line(57), CultureInfoObj)
                    .DisplacementIndex = Integer.Parse(line(58), CultureInfoObj)
                    .ForceIndex = Integer.Parse(line(59), CultureInfoObj)
                    .UniformLoadIndex = Integer.Parse(line(60), CultureInfoObj)
                    .WindLoadIndex = Integer.Parse(line(61), CultureInfoObj)
                    .ElementOffsetIndex = Integer.Parse(line(62), CultureInfoObj)
                    .AllowableStressIndex = Integer.Parse(line(63), CultureInfoObj)
                    .IntersectionIndex = Integer.Parse(line(64), CultureInfoObj)
                    .NodeNameIndex = Integer.Parse(line(65), CultureInfoObj)
                    .ReducerIndex = Integer.Parse(line(66), CultureInfoObj)
                    .FlangeIndex = Integer.Parse(line(67), CultureInfoObj)
                End If
            End With

            ' Advances by the fixed block size, so records must be contiguous with no separator
            ' lines between them.
            startIndex += linesPerElement
        Next
    End Sub

    ''' <summary>
    ''' Same equal-block split as LoadElements but without On Error Resume Next, so the first
    ''' failure ends the section and is logged by the constructor. Names are kept as raw tokens;
    ''' since ParseLines splits at spaces and before "-" or "+", a name holding one of those becomes
    ''' several tokens.
    ''' </summary>
    Friend Sub LoadNodeNames(ByVal file As System.IO.StreamReader)
        If NumNodeNames = 0 Then Exit Sub

        NodeNames.Clear()

        Dim lines = ReadSection(file)
        Dim linesPerElement = lines.Count \ NumNodeNames
        Dim startIndex = 0

        For i = 0 To NumNodeNames - 1
            Dim line = ParseLines(lines, startIndex, startIndex + linesPerElement)

            NodeNames.Add(New CNFNodeName)
            With NodeNames(i)
                .FromNode = line(0).Trim
                ' A record with a single token has no second name; the Integer 0 assigned below is
                ' converted to the string "0".
                If line.Length > 1 Then
                    .ToNode = line(1).Trim
                Else
                    .ToNode = 0
                End If
            End With

            startIndex += linesPerElement
        Next
    End Sub

    ''' <summary>
    ''' Thirteen tokens per bend in declaration order. A shorter record throws
    ''' IndexOutOfRangeException at the first missing token, which ends the section and keeps the
    ''' bends read so far.
    ''' </summary>
    Friend Sub LoadBends(ByVal file As System.IO.StreamReader)
        If NumBends = 0 Then Exit Sub

        Bends.Clear()

        Dim lines = ReadSection(file)
        Dim linesPerElement = lines.Count \ NumBends
        Dim startIndex = 0

        For i = 0 To NumBends - 1
            Dim line = ParseLines(lines, startIndex, startIndex + linesPerElement)

            Bends.Add(New CNFBend)
            With Bends(i)
                .Radius = Double.Parse(line(0), CultureInfoObj)
                .Type = Double.Parse(line(1), CultureInfoObj)
                .AngleToNode1 = Double.Parse(line(2), CultureInfoObj)
                .Node1 = Double.Parse(line(3), CultureInfoObj)
                .AngleToNode2 = Double.Parse(line(4), CultureInfoObj)
                .Node2 = Double.Parse(line(5), CultureInfoObj)
                .AngleToNode3 = Double.Parse(line(6), CultureInfoObj)
                .Node3 = Double.Parse(line(7), CultureInfoObj)
                .MiterCuts = Double.Parse(line(8), CultureInfoObj)
                .FittingThickness = Double.Parse(line(9), CultureInfoObj)
                .SeamWeld = Double.Parse(line(10), CultureInfoObj)
                .FlexibilityFactor = Double.Parse(line(11), CultureInfoObj)
                .WeldStrengthReductionFactor = Double.Parse(line(12), CultureInfoObj)
            End With

            startIndex += linesPerElement
        Next
    End Sub

    ''' <summary>
    ''' Reads only the weight from token 0; any other tokens in the block are ignored.
    ''' </summary>
    Friend Sub LoadRigids(ByVal file As System.IO.StreamReader)
        If NumRigids = 0 Then Exit Sub

        Rigids.Clear()

        Dim lines = ReadSection(file)
        Dim linesPerElement = lines.Count \ NumRigids
        Dim startIndex = 0

        For i = 0 To NumRigids - 1
            Dim line = ParseLines(lines, startIndex, startIndex + linesPerElement)

            Rigids.Add(New CNFRigid)
            With Rigids(i)
                .Weight = Double.Parse(line(0), CultureInfoObj)
            End With

            startIndex += linesPerElement
        Next
    End Sub

    ''' <summary>
    ''' Five tokens per joint, in declaration order; a shorter record ends the section with an
    ''' exception.
    ''' </summary>
    Friend Sub LoadExpansionJoints(ByVal file As System.IO.StreamReader)
        If NumExpansionJoints = 0 Then Exit Sub

        ExpansionJoints.Clear()

        Dim lines = ReadSection(file)
        Dim linesPerElement = lines.Count \ NumExpansionJoints
        Dim startIndex = 0

        For i = 0 To NumExpansionJoints - 1
            Dim line = ParseLines(lines, startIndex, startIndex + linesPerElement)

            ExpansionJoints.Add(New CNFExpansionJoint)
            With ExpansionJoints(i)
                .AxialStiffness = Double.Parse(line(0), CultureInfoObj)
                .TransverseStiffness = Double.Parse(line(1), CultureInfoObj)
                .BendingStiffness = Double.Parse(line(2), CultureInfoObj)
                .TorsionalStiffness = Double.Parse(line(3), CultureInfoObj)
                .Diameter = Double.Parse(line(4), CultureInfoObj)
            End With

            startIndex += linesPerElement
        Next
    End Sub

    ''' <summary>
    ''' Nine tokens per restraint, in declaration order, with the three cosines last.
    ''' </summary>
    Friend Sub LoadRestraints(ByVal file As System.IO.StreamReader)
        If NumRestraints = 0 Then Exit Sub

        Restraints.Clear()

        Dim lines = ReadSection(file)
        Dim linesPerElement = lines.Count \ NumRestraints
        Dim startIndex = 0

        For i = 0 To NumRestraints - 1
            Dim line = ParseLines(lines, startIndex, startIndex + linesPerElement)

            Restraints.Add(New CNFRestraint)
            With Restraints(i)
                .Node = Double.Parse(line(0), CultureInfoObj)
                .Type = Double.Parse(line(1), CultureInfoObj)
                .Stiffness = Double.Parse(line(2), CultureInfoObj)
                .Gap = Double.Parse(line(3), CultureInfoObj)
                .FrictionCoeff = Double.Parse(line(4), CultureInfoObj)
                .ConnectingNode = Double.Parse(line(5), CultureInfoObj)
                .CosX = Double.Parse(line(6), CultureInfoObj)
                .CosY = Double.Parse(line(7), CultureInfoObj)
                .CosZ = Double.Parse(line(8), CultureInfoObj)
            End With

            startIndex += linesPerElement
        Next
    End Sub

    ''' <summary>
    ''' Each record needs 110 tokens. Token 0 is the first node and tokens 1 to 54 are its nine
    ''' six-value vectors. Token 55 is the second node and tokens 56 to 109 are its vectors.
    ''' </summary>
    Friend Sub LoadDisplacements(ByVal file As System.IO.StreamReader)
        If NumDisplacements = 0 Then Exit Sub

        Displacements.Clear()

        Dim lines = ReadSection(file)
        Dim linesPerElement = lines.Count \ NumDisplacements
        Dim startIndex = 0

        For i = 0 To NumDisplacements - 1
            Dim line = ParseLines(lines, startIndex, startIndex + linesPerElement)

            Displacements.Add(New CNFDisplacement)
            With Displacements(i)
                .FirstNode = Double.Parse(line(0), CultureInfoObj)
                .SecondNode = Double.Parse(line(55), CultureInfoObj)
                Dim v1, v2 As Integer
                ' Vector v starts at v1 = 1 + 6(v - 1), and its partner starts 55 tokens later.
                ' For v = 3, v1 = 13 and v2 = 68, so the first vector reads tokens 13 to 18 and
                ' the second reads 68 to 73. For v = 9 the last token read is 109.
                For v As Integer = 1 To 9
                    v1 = 1 + 6 * (v - 1)
                    v2 = v1 + 55
                    .FirstVectors(v) = New CNFDisplacement.CNFVector(Double.Parse(line(v1), CultureInfoObj),
                                                                     Double.Parse(line(v1 + 1), CultureInfoObj),
                                                                     Double.Parse(line(v1 + 2), CultureInfoObj),
                                                                     Double.Parse(line(v1 + 3), CultureInfoObj),
                                                                     Double.Parse(line(v1 + 4), CultureInfoObj),
                                                                     Double.Parse(line(v1 + 5), CultureInfoObj))

                    .SecondVectors(v) = New CNFDisplacement.CNFVector(Double.Parse(line(v2), CultureInfoObj),
                                                                      Double.Parse(line(v2 + 1), CultureInfoObj),
                                                                      Double.Parse(line(v2 + 2), CultureInfoObj),
                                                                      Double.Parse(line(v2 + 3), CultureInfoObj),
                                                                      Double.Parse(line(v2 + 4), CultureInfoObj),
                                                                      Double.Parse(line(v2 + 5), CultureInfoObj))
                Next
            End With

            startIndex += linesPerElement
        Next
    End Sub

    ''' <summary>
    ''' Same 110-token layout and offsets as LoadDisplacements: vector v starts at token 1 + 6(v -
    ''' 1), and its partner 55 tokens later. It fills force/moment vectors instead of displacement
    ''' vectors.
    ''' </summary>
    Friend Sub LoadForceMoments(ByVal file As System.IO.StreamReader)
        If NumForceMoments = 0 Then Exit Sub

        ForceMoments.Clear()

        Dim lines = ReadSection(file)
        Dim linesPerElement = lines.Count \ NumForceMoments
        Dim startIndex = 0

        For i = 0 To NumForceMoments - 1
            Dim line = ParseLines(lines, startIndex, startIndex + linesPerElement)

            ForceMoments.Add(New CNFForceMoment)
            With ForceMoments(i)
                .FirstNode = Double.Parse(line(0), CultureInfoObj)
                .SecondNode = Double.Parse(line(55), CultureInfoObj)
                Dim v1, v2 As Integer
                For v As Integer = 1 To 9
                    v1 = 1 + 6 * (v - 1)
                    v2 = v1 + 55
                    .FirstVectors(v) = New CNFForceMoment.CNFVector(Double.Parse(line(v1), CultureInfoObj),
                                                                    Double.Parse(line(v1 + 1), CultureInfoObj),
                                                                    Double.Parse(line(v1 + 2), CultureInfoObj),
                                                                    Double.Parse(line(v1 + 3), CultureInfoObj),
                                                                    Double.Parse(line(v1 + 4), CultureInfoObj),
                                                                    Double.Parse(line(v1 + 5), CultureInfoObj))

                    .SecondVectors(v) = New CNFForceMoment.CNFVector(Double.Parse(line(v2), CultureInfoObj),
                                                                     Double.Parse(line(v2 + 1), CultureInfoObj),
                                                                     Double.Parse(line(v2 + 2), CultureInfoObj),
                                                                     Double.Parse(line(v2 + 3), CultureInfoObj),
                                                                     Double.Parse(line(v2 + 4), CultureInfoObj),
                                                                     Double.Parse(line(v2 + 5), CultureInfoObj))
                Next
            End With

            startIndex += linesPerElement
        Next
    End Sub

    ''' <summary>
    ''' Twelve tokens per record, grouped in fours as X, Y and Z values followed by a G-flag, with
    ''' set 1 first.
    ''' </summary>
    Friend Sub LoadUniformLoads(ByVal file As System.IO.StreamReader)
        If NumUniformLoads = 0 Then Exit Sub

        UniformLoads.Clear()

        Dim lines = ReadSection(file)
        Dim linesPerElement = lines.Count \ NumUniformLoads
        Dim startIndex = 0

        For i = 0 To NumUniformLoads - 1
            Dim line = ParseLines(lines, startIndex, startIndex + linesPerElement)

            UniformLoads.Add(New CNFUniformLoad)
            With UniformLoads(i)
                .UX1 = Double.Parse(line(0), CultureInfoObj)
                .UY1 = Double.Parse(line(1), CultureInfoObj)
                .UZ1 = Double.Parse(line(2), CultureInfoObj)
                .Gflag1 = Double.Parse(line(3), CultureInfoObj)
                .UX2 = Double.Parse(line(4), CultureInfoObj)
                .UY2 = Double.Parse(line(5), CultureInfoObj)
                .UZ2 = Double.Parse(line(6), CultureInfoObj)
                .Gflag2 = Double.Parse(line(7), CultureInfoObj)
                .UX3 = Double.Parse(line(8), CultureInfoObj)
                .UY3 = Double.Parse(line(9), CultureInfoObj)
                .UZ3 = Double.Parse(line(10), CultureInfoObj)
                .Gflag3 = Double.Parse(line(11), CultureInfoObj)
            End With

            startIndex += linesPerElement
        Next
    End Sub

    ''' <summary>
    ''' Six tokens per record, in declaration order, starting with the entry type code.
    ''' </summary>
    Friend Sub LoadWindLoads(ByVal file As System.IO.StreamReader)
        If NumWindLoads = 0 Then Exit Sub

        WindLoads.Clear()

        Dim lines = ReadSection(file)
        Dim linesPerElement = lines.Count \ NumWindLoads
        Dim startIndex = 0

        For i = 0 To NumWindLoads - 1
            Dim line = ParseLines(lines, startIndex, startIndex + linesPerElement)

            WindLoads.Add(New CNFWindLoad)
            With WindLoads(i)
                .EntryType = Double.Parse(line(0), CultureInfoObj)
                .ShapeFactor = Double.Parse(line(1), CultureInfoObj)
                .AddedMassCoeff = Double.Parse(line(2), CultureInfoObj)
                .LiftCoeff = Double.Parse(line(3), CultureInfoObj)
                .MarineGrowth = Double.Parse(line(4), CultureInfoObj)
                .MarineGrowthDensity = Double.Parse(line(5), CultureInfoObj)
            End With

            startIndex += linesPerElement
        Next
    End Sub

    ''' <summary>
    ''' Six tokens per record: FROM-node X, Y, Z, then TO-node X, Y, Z.
    ''' </summary>
    Friend Sub LoadElementOffsets(ByVal file As System.IO.StreamReader)
        If NumElementOffsets = 0 Then Exit Sub

        ElementOffsets.Clear()

        Dim lines = ReadSection(file)
        Dim linesPerElement = lines.Count \ NumElementOffsets
        Dim startIndex = 0

        For i = 0 To NumElementOffsets - 1
            Dim line = ParseLines(lines, startIndex, startIndex + linesPerElement)

            ElementOffsets.Add(New CNFElementOffset)
            With ElementOffsets(i)
                .ElementFromNodeOffsetX = Double.Parse(line(0), CultureInfoObj)
                .ElementFromNodeOffsetY = Double.Parse(line(1), CultureInfoObj)
                .ElementFromNodeOffsetZ = Double.Parse(line(2), CultureInfoObj)
                .ElementToNodeOffsetX = Double.Parse(line(3), CultureInfoObj)
                .ElementToNodeOffsetY = Double.Parse(line(4), CultureInfoObj)
                .ElementToNodeOffsetZ = Double.Parse(line(5), CultureInfoObj)
            End With

            startIndex += linesPerElement
        Next
    End Sub

    ''' <summary>
    ''' Tokens 0 to 23 interleave two groups. Tokens 0 to 11 hold the cold stress, hot stresses 1 to
    ''' 3, reduction factors 1 to 3 and five scalars. Then tokens 12 to 17 hold hot stresses 4 to 9,
    ''' and tokens 18 to 23 hold reduction factors 4 to 9.
    ''' </summary>
    Friend Sub LoadAllowableStresses(ByVal file As System.IO.StreamReader)
        If NumAllowableStresses = 0 Then Exit Sub

        AllowableStresses.Clear()

        Dim lines = ReadSection(file)
        Dim linesPerElement = lines.Count \ NumAllowableStresses
        Dim startIndex = 0

        For i = 0 To NumAllowableStresses - 1
            Dim line = ParseLines(lines, startIndex, startIndex + linesPerElement)

            AllowableStresses.Add(New CNFAllowableStress)
            With AllowableStresses(i)
                .ColdAllowableStress = Double.Parse(line(0), CultureInfoObj)
                .HotAllowableStresses(1) = Double.Parse(line(1), CultureInfoObj)
                .HotAllowableStresses(2) = Double.Parse(line(2), CultureInfoObj)
                .HotAllowableStresses(3) = Double.Parse(line(3), CultureInfoObj)
                .ReductionFactors(1) = Double.Parse(line(4), CultureInfoObj)
                .ReductionFactors(2) = Double.Parse(line(5), CultureInfoObj)
                .ReductionFactors(3) = Double.Parse(line(6), CultureInfoObj)
                .Eff = Double.Parse(line(7), CultureInfoObj)
                .Sy = Double.Parse(line(8), CultureInfoObj)
                .Fac = Double.Parse(line(9), CultureInfoObj)
                .Pmax = Double.Parse(line(10), CultureInfoObj)
                .PipingCodeID = Double.Parse(line(11), CultureInfoObj)
                .HotAllowableStresses(4) = Double.Parse(line(12), CultureInfoObj)
                .HotAllowableStresses(5) = Double.Parse(line(13), CultureInfoObj)
                .HotAllowableStresses(6) = Double.Parse(line(14), CultureInfoObj)
                .HotAllowableStresses(7) = Double.Parse(line(15), CultureInfoObj)
                .HotAllowableStresses(8) = Double.Parse(line(16), CultureInfoObj)
                .HotAllowableStresses(9) = Double.Parse(line(17), CultureInfoObj)
                .ReductionFactors(4) = Double.Parse(line(18), CultureInfoObj)
                .ReductionFactors(5) = Double.Parse(line(19), CultureInfoObj)
                .ReductionFactors(6) = Double.Parse(line(20), CultureInfoObj)
                .ReductionFactors(7) = Double.Parse(line(21), CultureInfoObj)
                .ReductionFactors(8) = Double.Parse(line(22), CultureInfoObj)
                .ReductionFactors(9) = Double.Parse(line(23), CultureInfoObj)
                ' Ten consecutive blocks of eight tokens, 24 to 103: butt cycles, butt stresses,
                ' fillet cycles and fillet stresses, then cycles and stresses for classes F, G and
                ' W. Slot v of a block is its base + v. For v = 1, butt cycles read token 24 and
                ' butt stresses token 32; for v = 8, class W stresses read token 103.
                For v = 1 To 8
                    .ButtWeldCycles(v) = Double.Parse(line(23 + v), CultureInfoObj)
                    .ButtWeldStresses(v) = Double.Parse(line(31 + v), CultureInfoObj)
                    .FilletWeldCycles(v) = Double.Parse(line(39 + v), CultureInfoObj)
                    .FilletWeldStresses(v) = Double.Parse(line(47 + v), CultureInfoObj)
                    .ClassFCycles(v) = Double.Parse(line(55 + v), CultureInfoObj)
                    .ClassFStresses(v) = Double.Parse(line(63 + v), CultureInfoObj)
                    .ClassGCycles(v) = Double.Parse(line(71 + v), CultureInfoObj)
                    .ClassGStresses(v) = Double.Parse(line(79 + v), CultureInfoObj)
                    .ClassWCycles(v) = Double.Parse(line(87 + v), CultureInfoObj)
                    .ClassWStresses(v) = Double.Parse(line(95 + v), CultureInfoObj)
                Next
                ' Tokens 104 to 107 follow the fatigue blocks directly, with no gap.
                .ElasticModulusCorrection = Double.Parse(line(104), CultureInfoObj)
                .Item106 = Double.Parse(line(105), CultureInfoObj)
                .UTSAmbient = Double.Parse(line(106), CultureInfoObj)
                .AllowableSyStValue = Double.Parse(line(107), CultureInfoObj)
                ' Sy value v comes from token 107 + v and UTS value v from token 116 + v. So the
                ' Sy values sit at tokens 108 to 116 and the UTS values at 117 to 125, the last
                ' token a record must have.
                For v = 1 To 9
                    .SyValues(v) = Double.Parse(line(107 + v), CultureInfoObj)
                    .UTSValues(v) = Double.Parse(line(116 + v), CultureInfoObj)
                Next
            End With

            startIndex += linesPerElement
        Next
    End Sub

    ''' <summary>
    ''' Needs 26 tokens. Tokens 0 to 17 fill Node through PressureIndex in order. Tokens 18 to 21
    ''' are not read, and tokens 22 to 25 fill Notes1, Notes2, AxialIndex and TorsionIndex.
    ''' </summary>
    Friend Sub LoadIntersections(ByVal file As System.IO.StreamReader)
        If NumIntersections = 0 Then Exit Sub

        Intersections.Clear()

        Dim lines = ReadSection(file)
        Dim linesPerElement = lines.Count \ NumIntersections
        Dim startIndex = 0

        For i = 0 To NumIntersections - 1
            Dim line = ParseLines(lines, startIndex, startIndex + linesPerElement)

            Intersections.Add(New CNFIntersection)
            With Intersections(i)
                .Node = Double.Parse(line(0), CultureInfoObj)
                .Type = Double.Parse(line(1), CultureInfoObj)
                .InPlaneSIF = Double.Parse(line(2), CultureInfoObj)
                .OutPlaneSIF = Double.Parse(line(3), CultureInfoObj)
                .Weld = Double.Parse(line(4), CultureInfoObj)
                .Fillet = Double.Parse(line(5), CultureInfoObj)
                .PadThickness = Double.Parse(line(6), CultureInfoObj)
                .FittingOutsideRadius = Double.Parse(line(7), CultureInfoObj)
                .CrotchRadius = Double.Parse(line(8), CultureInfoObj)
                .WeldID = Double.Parse(line(9), CultureInfoObj)
                .B1 = Double.Parse(line(10), CultureInfoObj)
                .B2 = Double.Parse(line(11), CultureInfoObj)
                .InPlaneIndex = Double.Parse(line(12), CultureInfoObj)
                .OutPlaneIndex = Double.Parse(line(13), CultureInfoObj)
                .TorsionSIF = Double.Parse(line(14), CultureInfoObj)
                .AxialSIF = Double.Parse(line(15), CultureInfoObj)
                .PressureSIF = Double.Parse(line(16), CultureInfoObj)
                .PressureIndex = Double.Parse(line(17), CultureInfoObj)
                .Notes1 = Double.Parse(line(22), CultureInfoObj)
                .Notes2 = Double.Parse(line(23), CultureInfoObj)
                .AxialIndex = Double.Parse(line(24), CultureInfoObj)
                .TorsionIndex = Double.Parse(line(25), CultureInfoObj)
            End With

            startIndex += linesPerElement
        Next
    End Sub

    ''' <summary>
    ''' Five tokens per reducer, in declaration order.
    ''' </summary>
    Friend Sub LoadReducers(ByVal file As System.IO.StreamReader)
        If NumReducers = 0 Then Exit Sub

        Reducers.Clear()

        Dim lines = ReadSection(file)
        Dim linesPerElement = lines.Count \ NumReducers
        Dim startIndex = 0

        For i = 0 To NumReducers - 1
            Dim line = ParseLines(lines, startIndex, startIndex + linesPerElement)

            Reducers.Add(New CNFReducer)
            With Reducers(i)
                .SecondDiameter = Double.Parse(line(0), CultureInfoObj)
                .SecondThickness = Double.Parse(line(1), CultureInfoObj)
                .AlphaAngle = Double.Parse(line(2), CultureInfoObj)
                .R1 = Double.Parse(line(3), CultureInfoObj)
                .R2 = Double.Parse(line(4), CultureInfoObj)
            End With

            startIndex += linesPerElement
        Next
    End Sub

    ''' <summary>
    ''' Tokens 0 to 2 are common to both layouts, and Method at token 1 chooses how the rest is
    ''' read. Method 0 puts ClassName at token 14, followed by the two 24-entry tables, and tokens 3
    ''' to 13 are not read. Any other Method puts BoltArea, SYC and SY 1 to 9 at tokens 3 to 13 and
    ''' ClassName at token 14.
    ''' </summary>
    Friend Sub LoadFlanges(ByVal file As System.IO.StreamReader)
        If NumFlanges = 0 Then Exit Sub

        Flanges.Clear()

        Dim lines = ReadSection(file)
        Dim linesPerElement = lines.Count \ NumFlanges
        Dim startIndex = 0

        For i = 0 To NumFlanges - 1
            Dim line = ParseLines(lines, startIndex, startIndex + linesPerElement)

            Flanges.Add(New CNFFlange)
            With Flanges(i)
                .FromTo = Double.Parse(line(0), CultureInfoObj)
                .Method = Double.Parse(line(1), CultureInfoObj)
                .Diameter = Double.Parse(line(2), CultureInfoObj)
                If .Method = 0 Then
                    ' ClassName is the raw token without parsing, so the table positions after it
                    ' hold only when the name itself is a single token.
                    .ClassName = line(14)

                    ' Temperature t comes from token 14 + t and pressure t from token 38 + t, for
                    ' t = 1 to 24. A record shorter than 63 tokens throws
                    ' here and ends the section.
                    For t = 1 To 24
                        ' IsNumeric lets a non-numeric table entry pass without throwing. That
                        ' slot keeps its default 0 and the loop goes on to the next one.
                        If IsNumeric(line(14 + t)) Then
                            .Temperatures(t) = Double.Parse(line(14 + t), CultureInfoObj)
                        End If
                        If IsNumeric(line(38 + t)) Then
                            .Pressures(t) = Double.Parse(line(38 + t), CultureInfoObj)
                        End If
                    Next
                Else
                    ' Every one of the eleven values here is parsed without a guard, so a
                    ' non-numeric token ends the section with an exception.
                    .BoltArea = Double.Parse(line(3), CultureInfoObj)
                    .SYC = Double.Parse(line(4), CultureInfoObj)
                    .SY(1) = Double.Parse(line(5), CultureInfoObj)
                    .SY(2) = Double.Parse(line(6), CultureInfoObj)
                    .SY(3) = Double.Parse(line(7), CultureInfoObj)
                    .SY(4) = Double.Parse(line(8), CultureInfoObj)
                    .SY(5) = Double.Parse(line(9), CultureInfoObj)
                    .SY(6) = Double.Parse(line(10), CultureInfoObj)
                    .SY(7) = Double.Parse(line(11), CultureInfoObj)
                    .SY(8) = Double.Parse(line(12), CultureInfoObj)
                    .SY(9) = Double.Parse(line(13), CultureInfoObj)
                    .ClassName = line(14)
                End If
            End With

            startIndex += linesPerElement
        Next
    End Sub

    ''' <summary>
    ''' Twelve tokens per record, in declaration order, with the interaction method code last.
    ''' </summary>
    Friend Sub LoadEquipmentLimits(ByVal file As System.IO.StreamReader)
        If NumEquipmentLimits = 0 Then Exit Sub

        EquipmentLimits.Clear()

        Dim lines = ReadSection(file)
        Dim linesPerElement = lines.Count \ NumEquipmentLimits
        Dim startIndex = 0

        For i = 0 To NumEquipmentLimits - 1
            Dim line = ParseLines(lines, startIndex, startIndex + linesPerElement)

            EquipmentLimits.Add(New CNFEquipmentLimit)
            With EquipmentLimits(i)
                .Node = Double.Parse(line(0), CultureInfoObj)
                .LimitingLoadFX = Double.Parse(line(1), CultureInfoObj)
                .LimitingLoadFY = Double.Parse(line(2), CultureInfoObj)
                .LimitingLoadFZ = Double.Parse(line(3), CultureInfoObj)
                .LimitingLoadMX = Double.Parse(line(4), CultureInfoObj)
                .LimitingLoadMY = Double.Parse(line(5), CultureInfoObj)
                .LimitingLoadMZ = Double.Parse(line(6), CultureInfoObj)
                .ReferenceAxisCosX = Double.Parse(line(7), CultureInfoObj)
                .ReferenceAxisCosY = Double.Parse(line(8), CultureInfoObj)
                .ReferenceAxisCosZ = Double.Parse(line(9), CultureInfoObj)
                .FlangeRating = Double.Parse(line(10), CultureInfoObj)
                .InteractionMethod = Double.Parse(line(11), CultureInfoObj)
            End With

            startIndex += linesPerElement
        Next
    End Sub

    ''' <summary>
    ''' Reads nothing from the reader, so the section body is left for the constructor loop to skip
    ''' line by line.
    ''' </summary>
    Friend Sub LoadMiscellanous(ByVal file As System.IO.StreamReader)
        'exists, but not used
    End Sub

    Friend Sub LoadUnits(ByVal file As System.IO.StreamReader)
        Dim lines = ReadSection(file)
        Dim line = ParseLines(lines, 0, 4)

        ' A new object replaces any earlier UnitData before parsing, so a later UNITS section
        ' overrides an earlier one. A failure partway through leaves the new object partly filled.
        UnitData = New CNFUnitData
        With UnitData
            .LengthConversion = Double.Parse(line(0), CultureInfoObj)
            .ForceConversion = Double.Parse(line(1), CultureInfoObj)
            .MassConversion = Double.Parse(line(2), CultureInfoObj)
            .MomentInputConversion = Double.Parse(line(3), CultureInfoObj)
            .MomentOutputConversion = Double.Parse(line(4), CultureInfoObj)
            .StressConversion = Double.Parse(line(5), CultureInfoObj)
            .TemperatureConversion = Double.Parse(line(6), CultureInfoObj)
            .TemperatureOffset = Double.Parse(line(7), CultureInfoObj)
            .PressureConversion = Double.Parse(line(8), CultureInfoObj)
            .YoungModulusConversion = Double.Parse(line(9), CultureInfoObj)
            .PipeDensityConversion = Double.Parse(line(10), CultureInfoObj)
            .InsulationDensityConversion = Double.Parse(line(11), CultureInfoObj)
            .FluidDensityConversion = Double.Parse(line(12), CultureInfoObj)
            .TranslationalStiffnessConversion = Double.Parse(line(13), CultureInfoObj)
            .UniformLoadConversion = Double.Parse(line(14), CultureInfoObj)
            .WindLoadConversion = Double.Parse(line(15), CultureInfoObj)
            .ElevationConversion = Double.Parse(line(16), CultureInfoObj)
            .CompoundLengthConversion = Double.Parse(line(17), CultureInfoObj)
            .DiameterConversion = Double.Parse(line(18), CultureInfoObj)
            .WallThicknessConversion = Double.Parse(line(19), CultureInfoObj)

            .UnitSystem = lines(4).Trim
            .NominalDiametersAllowed = lines(5).Trim
            .LengthLabel = lines(6).Trim
            .ForceLabel = lines(7).Trim
            .MassLabel = lines(8).Trim
            .MomentInputLabel = lines(9).Trim
            .MomentOutputLabel = lines(10).Trim
            .StressLabel = lines(11).Trim
            .TemperatureLabel = lines(12).Trim
            .TemperatureOffsetLabel = lines(13).Trim
            .PressureLabel = lines(14).Trim
            .YoungModulusLabel = lines(15).Trim
            .PipeDensityLabel = lines(16).Trim
            .InsulationDensityLabel = lines(17).Trim
            .FluidDensityLabel = lines(18).Trim
            .TranslationalStiffnessLabel = lines(19).Trim
            .RotationalStiffnessLabel = lines(20).Trim
            .UniformLoadLabel = lines(21).Trim
            .GravitationalLoadLabel = lines(22).Trim
            .WindLoadLabel = lines(23).Trim
            .ElevationLabel = lines(24).Trim
            .CompoundLengthLabel = lines(25).Trim
            .DiameterLabel = lines(26).Trim
            .WallThicknessLabel = lines(27).Trim
        End With
    End Sub

    Friend Sub LoadCoordinates(ByVal file As System.IO.StreamReader)
        Coords.Clear()

        Dim lines = ReadSection(file)
        Dim startIndex = 1

        For i = 1 To lines.Count - 1
            ' Each record is exactly one line; the exclusive stop bound startIndex + 1 limits
            ' ParseLines to it. For example, "  25  100.0-50.0  0.0" gives "25", "100.0", "-50.0"
            ' and "0.0".
            Dim line = ParseLines(lines, startIndex, startIndex + 1)
            Dim crd As New Coord
            With crd
                .Node = Double.Parse(line(0), CultureInfoObj)
                .X = Double.Parse(line(1), CultureInfoObj)
                .Y = Double.Parse(line(2), CultureInfoObj)
                .Z = Double.Parse(line(3), CultureInfoObj)
            End With
            ' The key is the node number rounded by CInt, with halves to even, so 12.5 gives 12. A
            ' repeated node throws, and the constructor's Catch ends the section, keeping the
            ' coordinates added before it.
            Coords.Add(CInt(crd.Node), crd)
            startIndex += 1
        Next
    End Sub

End Class
