Option Strict Off
Option Explicit On

Partial Friend Class CPipe

    ''' <summary>
    ''' The input diameter (and, for a duct, width and height) in feet, from the values and units
    ''' the user gave. Callers recalculate the area afterwards.
    ''' </summary>
    Friend Sub IDChange()
        If EXE_Mode Then On Error Resume Next
        If UnitsExist(mvarIDUnits) Then mvarIDFeet = mvarID * UNITS.Convert_To_Feet(mvarIDUnits)
        If UnitsExist(mvarNonCylinderDimension1Units) Then mvarDuctWidthFeet = mvarNonCylinderDimension1 * UNITS.Convert_To_Feet(mvarNonCylinderDimension1Units)
        If UnitsExist(mvarNonCylinderDimension2Units) Then mvarDuctHeightFeet = mvarNonCylinderDimension2 * UNITS.Convert_To_Feet(mvarNonCylinderDimension2Units)
    End Sub

    ''' <summary>
    ''' The absolute roughness in feet (eps) from the roughness value, units and type: type 0 is an
    ''' absolute roughness in length units, type 1 a relative roughness (eps/D) of the diameter.
    ''' Other types give no roughness length. The input values set the input eps; when the solver
    ''' values differ from them (a size chosen by the solver), they set the solver eps.
    ''' </summary>
    Friend Sub RoughnessChange()
        If EXE_Mode Then On Error Resume Next
        mvareps = RoughnessFeet(mvarRoughnessType, mvarRoughness, mvarRoughnessUnits, mvarIDFeet)
        If mvarSolverRoughnessType <> mvarRoughnessType Or mvarSolverRoughness <> mvarRoughness Or mvarSolverRoughnessUnits <> mvarRoughnessUnits Or mvarSolverIDFeet <> CSng(mvarIDFeet) Then
            epsSolver = RoughnessFeet(mvarSolverRoughnessType, mvarSolverRoughness, mvarSolverRoughnessUnits, mvarSolverIDFeet)
        End If
    End Sub

    Private Function RoughnessFeet(ByVal RoughType As Integer, ByVal Value As Single, ByVal RoughUnits As String, ByVal DiameterFeet As Single) As Single
        Select Case RoughType
            Case 0
                If UnitsExist(RoughUnits) Then RoughnessFeet = Value * UNITS.Convert_To_Feet(RoughUnits)
            Case 1
                RoughnessFeet = Value * DiameterFeet
            Case Else
                RoughnessFeet = 0
        End Select
    End Function

    ''' <summary>Sets the duct width in feet (input or solver value) and recalculates the area.</summary>
    Friend Sub DuctWidthFeetSet(ByVal vdata As Double, Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)
        If EXE_Mode Then On Error Resume Next
        Select Case diaChangeType
            Case diaChangeEnum.diaInput
                If mvarDuctWidthFeet <> vdata Then
                    mvarDuctWidthFeet = vdata
                    CalcPipeArea(diaChangeEnum.diaInput, False)
                End If
            Case diaChangeEnum.diaSolver
                If mvarSolverDuctWidthFeet <> vdata Then
                    mvarSolverDuctWidthFeet = CSng(vdata)
                    CalcPipeArea(diaChangeEnum.diaSolver, False)
                End If
        End Select
    End Sub

    ''' <summary>Sets the duct height in feet (input or solver value) and recalculates the area.</summary>
    Friend Sub DuctHeightFeetSet(ByVal vdata As Double, Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)
        If EXE_Mode Then On Error Resume Next
        Select Case diaChangeType
            Case diaChangeEnum.diaInput
                If mvarDuctHeightFeet <> vdata Then
                    mvarDuctHeightFeet = vdata
                    CalcPipeArea(diaChangeEnum.diaInput, False)
                End If
            Case diaChangeEnum.diaSolver
                If mvarSolverDuctHeightFeet <> vdata Then
                    mvarSolverDuctHeightFeet = CSng(vdata)
                    CalcPipeArea(diaChangeEnum.diaSolver, False)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Takes the pipe's end junctions from the junctions' pipe lists (so the junctions must have
    ''' run SetConnectedPipes first): the junction listing -Number holds the pipe's start
    ''' (upstream), the one listing +Number its end (downstream). With FastCheck the junctions
    ''' already known are tried first. Returns -1 when either end junction changed, else 0.
    ''' </summary>
    Friend Function SetConnectedJcts(Optional ByVal FastCheck As Boolean = True) As Integer
        If EXE_Mode Then On Error Resume Next
        Dim NewUp As Integer = 0
        Dim NewDn As Integer = 0
        Dim J As Integer

        If FastCheck Then
            If JctListsPipe(UpstreamJctIndex, -mvarNumber) Then NewUp = UpstreamJctIndex
            If JctListsPipe(DownstreamJctIndex, mvarNumber) Then NewDn = DownstreamJctIndex
        End If
        If NewUp = 0 Or NewDn = 0 Then
            For J = 1 To MaxJctIndex
                If NewUp = 0 AndAlso JctListsPipe(J, -mvarNumber) Then NewUp = J
                If NewDn = 0 AndAlso JctListsPipe(J, mvarNumber) Then NewDn = J
            Next J
        End If

        SetConnectedJcts = 0
        If NewUp <> UpstreamJctIndex Or NewDn <> DownstreamJctIndex Then SetConnectedJcts = -1
        UpstreamJctIndex = NewUp
        DownstreamJctIndex = NewDn
        If NewUp > 0 Then UpstreamJctLabel = JctObj(NewUp).Number Else UpstreamJctLabel = 0
        If NewDn > 0 Then DownstreamJctLabel = JctObj(NewDn).Number Else DownstreamJctLabel = 0
    End Function

    ''' <summary>True when junction JctIndex lists SignedTag among its pipes.</summary>
    Private Function JctListsPipe(ByVal JctIndex As Integer, ByVal SignedTag As Integer) As Boolean
        If EXE_Mode Then On Error Resume Next
        Dim K As Integer
        If JctIndex < 1 Or JctIndex > MaxJctIndex Or SignedTag = 0 Then Return False
        With JctObj(JctIndex)
            For K = 1 To System.Math.Max(.NumberOfPipes, .MaxNumPipes)
                If .PipeNumber(K) = SignedTag Then Return True
            Next K
        End With
        Return False
    End Function

    ''' <summary>
    ''' True when the pipe has a length, a diameter (or duct size) and a junction at each end. The
    ''' list read by GetPropertyDefinedString is rebuilt on every call and Defined follows the
    ''' result.
    ''' </summary>
    Friend Function IsPipeDefined(Optional ByVal UpdateTheCheckList As Boolean = True) As Boolean
        If EXE_Mode Then On Error Resume Next
        Dim Result As Boolean

        mvarNumPropDefs = 4
        ReDim mvarPropDefString(mvarNumPropDefs)
        ReDim mvarPropDefStatus(mvarNumPropDefs)
        mvarPropDefString(1) = "Length"
        mvarPropDefStatus(1) = If(UnitsExist(mvarLengthUnits), 1, 0)
        mvarPropDefString(2) = "Diameter"
        mvarPropDefStatus(2) = If(UnitsExist(mvarIDUnits) Or UnitsExist(mvarNonCylinderDimension1Units), 1, 0)
        mvarPropDefString(3) = "Upstream Junction"
        mvarPropDefStatus(3) = If(UpstreamJctIndex > 0, 1, 0)
        mvarPropDefString(4) = "Downstream Junction"
        mvarPropDefStatus(4) = If(DownstreamJctIndex > 0, 1, 0)

        Result = mvarPropDefStatus(1) = 1 And mvarPropDefStatus(2) = 1 And mvarPropDefStatus(3) = 1 And mvarPropDefStatus(4) = 1
        If Result <> Defined And UpdateTheCheckList Then GraphicsChange = True
        Defined = Result
        Return Result
    End Function

    ''' <summary>
    ''' Adds a vertex at X, Y, Z: before vertex Position (1-based), or before the end point when
    ''' Position is 0 or out of range, so the pipe keeps its two end points.
    ''' </summary>
    Friend Sub AddVertex(ByVal Position As Integer, ByVal X As Single, ByVal Y As Single, ByVal Z As Single)
        If EXE_Mode Then On Error Resume Next
        Dim Count As Integer = NumVerticies
        If Position < 2 Or Position > Count Then Position = Count
        DirectCast(mGoPipe.RealLink, Northwoods.Go.GoStroke).InsertPoint(Position - 1, New System.Drawing.PointF(X, Y))
        ReDim Preserve mvarXactual(NumVerticies)
        ReDim Preserve mvarYactual(NumVerticies)
        ReDim Preserve mvarZactual(NumVerticies)
        SetVertex(Position, X, Y, Z)
    End Sub

    ''' <summary>Moves vertex Index (1-based) to X, Y, Z on the workspace.</summary>
    Friend Sub SetVertex(ByVal Index As Integer, ByVal X As Single, ByVal Y As Single, ByVal Z As Single)
        If EXE_Mode Then On Error Resume Next
        Xwksp(Index) = X
        Ywksp(Index) = Y
        Zwksp(Index) = Z
    End Sub

End Class
