Option Strict Off
Option Explicit On

Imports System.Text

''' <summary>
''' One fitting or loss of the additional losses database (CAddLossMgr): where it comes from
''' (Source, DBSourceNum), its category, type, sub-type and geometry, and its loss model. A
''' database or model line is BuildData: database number, ID, source, category, type, sub-type,
''' geometry, geometry value, loss model, loss value, reference, second and third 3-K constants. CalcLossForItem gives the K of one
''' item for a pipe diameter in feet. The nested enums are in CAddLoss.Enums.vb.
''' </summary>
Partial Friend Class CAddLoss

    Public DBSourceNum As Integer
    Public ID As Integer
    Public Source As addlossSourceEnum
    Public Category As addlossCatEnum
    Public AddLossType As String = ""
    Public AddLossSubType As String = ""
    Public AddLossGeometry As addlossGeometryEnum
    Public AddLossGeometryValue As Single
    Public LossModelType As lossModelEnum = lossModelEnum.lossModelKConstant
    Public LossValue As Single
    ' The second and third constants of a 3-K item (Ki, Kd); LossValue is its K1.
    Public LossValue2 As Single
    Public LossValue3 As Single
    Public Reference As String = ""
    Public IsFavorite As Boolean
    ' Set while the item's data comes from the model file rather than from a database.
    Public OrigFromModelFile As Boolean

    ''' <summary>Set when the item is read from an engineering database, whose items can't be edited.</summary>
    Public Property ReadOnly_AddLoss() As Boolean

    ''' <summary>The loss depends on the flow, so it is worked out again during the solution.</summary>
    Public ReadOnly Property IsDynamicK() As Boolean
        Get
            Select Case LossModelType
                Case lossModelEnum.lossModelKVariable, lossModelEnum.lossModelPolynomial
                    IsDynamicK = True
                Case Else
                    IsDynamicK = (Source = addlossSourceEnum.addlossSourceDarby3K)
            End Select
        End Get
    End Property

    ''' <summary>
    ''' K of one item for a pipe of inner diameter PipeDiaFt (ft): a constant K; K/fT times the
    ''' Crane friction factor fT of the diameter; a smooth bend of r/D AddLossGeometryValue
    ''' (JUNCTION.K_Bend_90_Smooth). The other models keep the stored value.
    ''' </summary>
    Public Function CalcLossForItem(ByVal PipeIndex As Integer, ByVal PipeDiaFt As Single, ByVal PipeFlow As Double) As Single
        If EXE_Mode Then On Error Resume Next
        If PipeIndex > 0 Then PipeDiaFt = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolver)
        Select Case LossModelType
            Case lossModelEnum.lossModelKdivfT
                If PipeDiaFt > 0 Then
                    CalcLossForItem = LossValue * JUNCTION.f_t(12.0! * PipeDiaFt)
                Else
                    CalcLossForItem = 0
                End If
            Case lossModelEnum.lossModelCraneSmthBend
                If PipeDiaFt > 0 And AddLossGeometryValue > 0 Then
                    CalcLossForItem = JUNCTION.K_Bend_90_Smooth(PipeDiaFt, AddLossGeometryValue)
                Else
                    CalcLossForItem = 0
                End If
            Case Else
                CalcLossForItem = LossValue
        End Select
    End Function

    ''' <summary>
    ''' The item's name: DisplayType 0 type and sub-type; 1 also the category first; the
    ''' geometry follows when there is one, then the source letter when asked for.
    ''' </summary>
    Public Function GetDisplayName(ByVal DisplayType As Integer, Optional ByVal ShowSourceLetter As Boolean = True) As String
        Dim Name As New StringBuilder
        If EXE_Mode Then On Error Resume Next
        If DisplayType = 1 Then Name.Append(AddLossMgr.GetAddLossCatText(Category, ID) & ": ")
        Name.Append(AddLossType)
        If Not String.IsNullOrEmpty(AddLossSubType) Then Name.Append(", " & AddLossSubType)
        If AddLossGeometry <> addlossGeometryEnum.addlossGeometryNone Then
            Name.Append(", " & AddLossMgr.GetGeometryTextFromNumber(AddLossGeometry) & " = " & ToSTR(AddLossGeometryValue))
        End If
        If ShowSourceLetter Then Name.Append(" (" & AddLossMgr.GetSourceLetterFromNumber(Source) & ")")
        GetDisplayName = Name.ToString
    End Function

    Public Function BuildData() As String
        Dim Data As New StringBuilder
        Data.Append(CDecimalWrite(ToSTR(DBSourceNum)))
        Data.Append("," & CDecimalWrite(ToSTR(ID)))
        Data.Append("," & CDecimalWrite(ToSTR(CInt(Source))))
        Data.Append("," & CDecimalWrite(ToSTR(CInt(Category))))
        Data.Append("," & RemoveFluidComma(AddLossType, "", True))
        Data.Append("," & RemoveFluidComma(AddLossSubType, "", True))
        Data.Append("," & CDecimalWrite(ToSTR(CInt(AddLossGeometry))))
        Data.Append("," & CDecimalWrite(ToSTR(AddLossGeometryValue)))
        Data.Append("," & CDecimalWrite(ToSTR(CInt(LossModelType))))
        Data.Append("," & CDecimalWrite(ToSTR(LossValue)))
        Data.Append("," & RemoveFluidComma(Reference, "", True))
        Data.Append("," & CDecimalWrite(ToSTR(LossValue2)))
        Data.Append("," & CDecimalWrite(ToSTR(LossValue3)))
        BuildData = Data.ToString
    End Function

    Public Sub ParseData(ByRef DataString As String, ByRef IPos As Integer)
        Dim ErrFlag As Integer
        Dim IntValue As Integer
        Dim Text As String = ""
        If EXE_Mode Then On Error Resume Next
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, DBSourceNum, ErrFlag)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, ID, ErrFlag)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, IntValue, ErrFlag)
        Source = CType(IntValue, addlossSourceEnum)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, IntValue, ErrFlag)
        Category = CType(IntValue, addlossCatEnum)
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        AddLossType = AddFluidComma(Text, True)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        AddLossSubType = AddFluidComma(Text, True)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, IntValue, ErrFlag)
        AddLossGeometry = CType(IntValue, addlossGeometryEnum)
        GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, AddLossGeometryValue, ErrFlag)
        GetIntegerData(DataString, IPos, sepTypeEnum.SepTypeComma, IntValue, ErrFlag)
        LossModelType = CType(IntValue, lossModelEnum)
        GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, LossValue, ErrFlag)
        Text = ""
        GetStringData(DataString, IPos, sepTypeEnum.SepTypeComma, Text, ErrFlag, True)
        Reference = AddFluidComma(Text, True)
        GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, LossValue2, ErrFlag)
        GetSingleData(DataString, IPos, sepTypeEnum.SepTypeComma, LossValue3, ErrFlag)
    End Sub

    ''' <summary>True when Other holds different data (the database number aside).</summary>
    Public Function CompareLossData(ByRef Other As CAddLoss) As Boolean
        Dim MyData As String = BuildData()
        Dim OtherData As String = Other.BuildData()
        CompareLossData = (MyData.Substring(MyData.IndexOf(","c)) <> OtherData.Substring(OtherData.IndexOf(","c)))
    End Function

End Class
