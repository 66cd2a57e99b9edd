' Holds one part of the graph data form: WithEvents button, list, combo box, label and check box
' controls, a flag for loaded graph data, a usage setting kept in mFormUsageType, and a helper
' that collects error text instead of showing it.
Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    Public WithEvents btn_PFAPipeStationSelectRemoveAll As Button
    Public WithEvents btn_PFAPipeStationSelectRemove As Button
    Public WithEvents btn_PFAPipeStationSelectAdd As Button
    Public WithEvents lst_PFAPipeStationSelected As AFTListBox
    Public WithEvents cmb_PFAFlowUnits As AFTComboBox
    Public WithEvents lbl_PFAFlowUnits As Label
    Public WithEvents btn_PFAPipeStationSelectAddAll As Button
    Public WithEvents btn_PFA_Group As Button
    Public WithEvents lbl_PvSShowCompositePumpCurves As Label
    Public WithEvents cmb_PvSXUnits As AFTComboBox
    Public WithEvents cmb_PvSYUnits As AFTComboBox
    Public WithEvents lbl_PvSShowCompositeEfficiencyCurve As Label
    Public WithEvents chk_PvSShowCompositeEfficiencyCurve As CheckBox
    Public WithEvents lbl_PVSPORAOR As Label
    Public WithEvents chk_PVSAOR As CheckBox
    Public WithEvents chk_PVSPOR As CheckBox

    ''' <summary>
    ''' Auto-property with no side effects; setting it only records the state and triggers no
    ''' loading.
    ''' </summary>
    Friend Property GraphDataLoaded As Boolean
    ''' <summary>
    ''' The setter stores any enum value without checking it, including integers outside the
    ''' formusageEnum items.
    ''' </summary>
    Public Property FormUsageType() As formusageEnum
        Get
            Return mFormUsageType
        End Get
        Set(value As formusageEnum)
            mFormUsageType = value
        End Set
    End Property


    ''' <summary>
    ''' Adds msg to the ErrorMessages list on GlobalMod.FORMGraph rather than displaying it, so
    ''' messages pile up in call order, with one entry per call and duplicates kept.
    ''' </summary>
    Public Function MsgBoxtoErrorMsg(ByVal msg As String, Optional dummy As Object = Nothing, Optional dummy2 As Object = Nothing)

        GlobalMod.FORMGraph.ErrorMessages.Add(msg)
    End Function

#Region "Profile Graph"
    Private Sub Show_ProfileSteady(ByRef ErrorFlag As Boolean)
        Exit Sub
    End Sub

    Private Sub Show_ProfileSteadyGroups(ByRef ErrorFlag As Boolean)
        Exit Sub
    End Sub

    Private Sub Show_ProfileOnPathSteady(ByRef ErrorFlag As Boolean)
        Exit Sub
    End Sub

#End Region

End Class
