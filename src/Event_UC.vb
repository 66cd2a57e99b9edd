' Provides an editor control for one simple transient event, consisting of a name, an event
' parameter, an operator, a value with units, and up to two object/location pairs. The constructor
' fills the parameter combo through JUNCTION.LoadEventsinCombo, drops the item whose value is 31,
' and then LoadEvent copies the stored event into the controls. Whenever a parameter is chosen,
' JUNCTION.LoadFieldsforEvent receives this control as its iCommonJunctionTransientform and
' reaches the fields through the interface properties. The first-event properties return the
' control's real widgets, while most other properties return a new detached widget on every read.
' The shared loading flag keeps Changed quiet during programmatic filling, and ValidateMe checks
' the visible fields and name uniqueness before the event is accepted.
Imports System.Data.SqlClient
Imports ArrowGlobals.Structures

Imports System
Imports System.Collections.Generic

Imports System.ComponentModel


Partial Friend Class Event_UC
   Inherits System.Windows.Forms.UserControl
   Implements JUNCTION.iCommonJunctionTransientform


    ''' <summary>
    ''' Raised only for edits made after loading has finished, and carries this control so a
    ''' listener holding several editors can tell which one changed.
    ''' </summary>
    Friend Event Changed(O As Event_UC)

    ''' <summary>
    ''' True while the constructor and LoadEvent write values into the controls; both change
    ''' handlers return early while it is set, so filling the form is not reported as a user edit.
    ''' </summary>
    Private loading As Boolean

    ''' <summary>
    ''' The event being edited, assigned after LoadEvent has run; ValidateMe reads its EventID to
    ''' exclude this event from the duplicate-name check, so it must be set before ValidateMe is
    ''' called.
    ''' </summary>
    Friend Property SimpleEventLocal As TransientEventSimple
    ''' <summary>
    ''' Order matters here: the parameter list is built and trimmed before LoadEvent selects an item
    ''' from it, and loading stays True throughout so no Changed is raised while the controls are
    ''' filled.
    ''' </summary>
    Friend Sub New(SimpleEvent As TransientEventSimple)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        loading = True
        ' Fonts are applied before any items are loaded into the combos.
        CommonControls.SetFonts(Me)

        ' Holds the item with value 31 once the loop finds it; if no item has that value it stays
        ' Nothing and is still passed to Remove.
        Dim ParameterEventtoRemove As AFTListItem

        'ID, name(type, parameter)
        Call JUNCTION.LoadEventsinCombo(CMB_EventParameter)

        ' When several items share value 31, each match overwrites the last, so only the final one
        ' is removed.
        For Each C As AFTListItem In CMB_EventParameter.AFTList
            If C.Value = 31 Then ParameterEventtoRemove = C 'Transient Absolute Failure Event
        Next
        ' The item is removed before BindEnd, so the combo is bound without it and the user can
        ' never select it here.
        CMB_EventParameter.AFTList.Remove(ParameterEventtoRemove)
        CMB_EventParameter.BindEnd()

        ' LoadEvent sets loading back to False when it ends; the only step after it is the
        ' property assignment, which touches no control.
        LoadEvent(SimpleEvent)

        SimpleEventLocal = SimpleEvent

        loading = False
    End Sub




    ''' <summary>
    ''' SelectionChangeCommitted is raised for user selections only, so programmatic selection in
    ''' LoadEvent calls UpdateFieldsForNewEventType itself.
    ''' </summary>
    Private Sub CMB_EventParameter_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CMB_EventParameter.SelectionChangeCommitted
        UpdateFieldsForNewEventType()
    End Sub
    ''' <summary>
    ''' Rebuilds the fields for the event type currently selected in the parameter combo, then
    ''' forces the name label and text box to be visible. Because they are set after the call, they
    ''' end up shown whatever LoadFieldsforEvent did to them.
    ''' </summary>
    Private Sub UpdateFieldsForNewEventType()
        Dim SelectedEvent As Integer = CMB_EventParameter.AFTListSelectedValue
        ' Passes this control twice as the form interface, along with 0. LoadFieldsforEvent
        ' therefore works on the real first-event widgets returned by the properties below.
        ' Anything it does to the detached widgets returned by the other properties has no visible
        ' effect.
        Call JUNCTION.LoadFieldsforEvent(CType(SelectedEvent, GlobalMod.eventEnum), Me, Me, 0)

        LBL_EventName.Visible = True
        TXT_EventName.Visible = True
    End Sub
    ''' <summary>
    ''' Copies a stored event into the controls. The parameter is selected and the fields rebuilt
    ''' first, so the operator, unit, object and location selections are applied to the combos as
    ''' LoadFieldsforEvent leaves them.
    ''' </summary>
    Private Sub LoadEvent(SimpleEvent As TransientEventSimple)
        ' Set here as well as in the constructor, so LoadEvent can be called on its own without
        ' raising Changed.
        loading = True

        CMB_EventParameter.AFTListSetSelectedItem(SimpleEvent.Data.EventParameter, True)

        UpdateFieldsForNewEventType()

        CMB_EventOperator.AFTListSetSelectedItem(SimpleEvent.Data.EventOperator, True)

        TXT_EventName.Text = SimpleEvent.Name

        ' When the event has no value, the text box keeps whatever it already holds; on a new
        ' control that is empty, which ValidateMe later rejects.
        If SimpleEvent.Data.EventValue.HasValue Then TXT_EventValue.Text = SimpleEvent.Data.EventValue.ToString
        If SimpleEvent.Data.EventValueUnits IsNot Nothing Then CMB_EventValueUnits.AFTListSetSelectedItem((SimpleEvent.Data.EventValueUnits), True)

        ' A location is applied only when its object is present too; an event with a location but
        ' no object leaves both combos unselected.
        If SimpleEvent.Data.EventFirstObject.HasValue Then
            CMB_EventFirstObject.AFTListSetSelectedItem(SimpleEvent.Data.EventFirstObject.Value, True)
            If SimpleEvent.Data.EventFirstLocation.HasValue Then
                CMB_EventFirstLocation.AFTListSetSelectedItem(SimpleEvent.Data.EventFirstLocation.Value, True)
            End If
        End If

        ' Same rule as the first pair: the second location is applied only when a second object is
        ' set.
        If SimpleEvent.Data.EventSecondObject.HasValue Then
            CMB_EventSecondObject.AFTListSetSelectedItem(SimpleEvent.Data.EventSecondObject.Value, True)
            If SimpleEvent.Data.EventSecondLocation.HasValue Then
                CMB_EventSecondLocation.AFTListSetSelectedItem(SimpleEvent.Data.EventSecondLocation.Value, True)
            End If
        End If


        ' Cleared unconditionally, so after LoadEvent returns, later text or selection changes
        ' raise Changed.
        loading = False
    End Sub


    ''' <summary>
    ''' Shared by the name and value text boxes, so typing in either raises the same Changed event.
    ''' </summary>
    Private Sub TXT_EventName_TextChanged(sender As Object, e As EventArgs) Handles TXT_EventName.TextChanged, TXT_EventValue.TextChanged
        If loading = True Then Exit Sub
        RaiseEvent Changed(Me)
    End Sub
    ''' <summary>
    ''' Shared by all seven combos. Selection changes made by LoadEvent or LoadFieldsforEvent while
    ''' loading is True are ignored.
    ''' </summary>
    Private Sub CMB_EventParameter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_EventParameter.SelectedIndexChanged, CMB_EventOperator.SelectedIndexChanged, CMB_EventValueUnits.SelectedIndexChanged, CMB_EventFirstObject.SelectedIndexChanged, CMB_EventFirstLocation.SelectedIndexChanged, CMB_EventSecondLocation.SelectedIndexChanged, CMB_EventSecondObject.SelectedIndexChanged
        If loading = True Then Exit Sub
        RaiseEvent Changed(Me)
    End Sub


    ''' <summary>
    ''' Runs every check rather than stopping at the first failure, so each bad field gets its own
    ''' error mark, and returns False if any check failed. For example, an empty name with value
    ''' text "abc" marks the name "Name is required" and the value "Must be numeric.", and returns
    ''' False.
    ''' </summary>
    Public Function ValidateMe(ByVal TransientEventSimpleListLocal As TransientEventSimpleCollection) As Boolean

        ' Removes marks from an earlier run, so fields that have since been corrected no longer
        ' show an error.
        ErrorProvider1.Clear()
        Dim Success As Boolean = True



        ' The trimmed name is written back to the text box. loading is False at this point, so if
        ' trimming actually altered the text, TextChanged fires and Changed is raised during
        ' validation.
        TXT_EventName.Text = TXT_EventName.Text.Trim
        If TXT_EventName.Text.Trim = "" Then
            ErrorProvider1.SetError(TXT_EventName, "Name is required")
            Success = False
        End If

        ' A combo is required only while it is visible, so the set of mandatory combos follows
        ' whatever LoadFieldsforEvent showed for the chosen event type.
        If CMB_EventParameter.Visible = True And CMB_EventParameter.SelectedIndex = -1 Then
            ErrorProvider1.SetError(CMB_EventParameter, "Required")
            Success = False
        End If

        If CMB_EventOperator.Visible = True And CMB_EventOperator.SelectedIndex = -1 Then
            ErrorProvider1.SetError(CMB_EventOperator, "Required")
            Success = False
        End If

        If CMB_EventValueUnits.Visible = True And CMB_EventValueUnits.SelectedIndex = -1 Then
            ErrorProvider1.SetError(CMB_EventValueUnits, "Required")
            Success = False
        End If


        If CMB_EventFirstObject.Visible = True And CMB_EventFirstObject.SelectedIndex = -1 Then
            ErrorProvider1.SetError(CMB_EventFirstObject, "Required")
            Success = False
        End If

        If CMB_EventFirstLocation.Visible = True And CMB_EventFirstLocation.SelectedIndex = -1 Then
            ErrorProvider1.SetError(CMB_EventFirstLocation, "Required")
            Success = False
        End If

        If CMB_EventSecondObject.Visible = True And CMB_EventSecondObject.SelectedIndex = -1 Then
            ErrorProvider1.SetError(CMB_EventSecondObject, "Required")
            Success = False
        End If

        If CMB_EventSecondLocation.Visible = True And CMB_EventSecondLocation.SelectedIndex = -1 Then
            ErrorProvider1.SetError(CMB_EventSecondLocation, "Required")
            Success = False
        End If


        ' The value is checked whether or not its text box is visible. Empty text fails both this
        ' test and the numeric test below, and the second SetError replaces the first, so the user
        ' sees "Must be numeric."
        If TXT_EventValue.Text.Trim = "" Then
            ErrorProvider1.SetError(TXT_EventValue, "Required")
            Success = False
        End If
        ' Only the Else branch acts: any text IsNumeric rejects marks the value box and fails
        ' validation.
        If IsNumeric(TXT_EventValue.Text.Trim) Then

        Else
            ErrorProvider1.SetError(TXT_EventValue, "Must be numeric.")
            Success = False
        End If


        ' Compares the entered name with every other event in the collection and stops at the
        ' first clash. The event whose EventID matches SimpleEventLocal is skipped, so an event
        ' keeps its own name without colliding with itself.
        For Each EE As TransientEventSimple In TransientEventSimpleListLocal.Values
            If EE.EventID = SimpleEventLocal.EventID Then
                Continue For
            End If
            ' The stored names are compared as they are, untrimmed, against the trimmed text box
            ' value.
            If EE.Name = TXT_EventName.Text.Trim Then
                ErrorProvider1.SetError(TXT_EventName, "Name must be unique")
                Success = False
                Exit For
            End If
        Next

        ValidateMe = Success
    End Function


    ''' <summary>
    ''' Interface members with no counterpart on this control return a new, unattached instance on
    ''' every read. Code driving the interface can set them freely without error, but two reads
    ''' never return the same object and nothing set on them is kept.
    ''' </summary>
    Friend ReadOnly Property cCMB_TransientModel As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_TransientModel
        Get
            Return New AFTComboBox
        End Get
    End Property

    ''' <summary>
    ''' Like the model combo, every transient-apply and start-mode option returns a fresh radio
    ''' button that is never shown.
    ''' </summary>
    Friend ReadOnly Property cOPT_ApplyTransient_None As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_None
        Get
            Return New RadioButton
        End Get
    End Property

    Friend ReadOnly Property cOPT_ApplyTransient_Ignore As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_Ignore
        Get
            Return New RadioButton
        End Get
    End Property

    Friend ReadOnly Property cOPT_ApplyTransient_NoReflections As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_NoReflections
        Get
            Return New RadioButton
        End Get
    End Property

    Friend ReadOnly Property cOPT_StartTransient_Time As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_Time
        Get
            Return New RadioButton
        End Get
    End Property

    Friend ReadOnly Property cOPT_StartTransient_Single As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_Single
        Get
            Return New RadioButton
        End Get
    End Property

    Friend ReadOnly Property cOPT_StartTransient_DualCyclic As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_DualCyclic
        Get
            Return New RadioButton
        End Get
    End Property

    Friend ReadOnly Property cOPT_StartTransient_DualSequential As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_DualSequential
        Get
            Return New RadioButton
        End Get
    End Property

    ''' <summary>
    ''' The first-event tab page and panel are also throwaway instances; the first-event widgets sit
    ''' directly on this control instead.
    ''' </summary>
    Friend ReadOnly Property cTAB_Event_FirstEvent As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_FirstEvent
        Get
            Return New RENVEVIATabPage
        End Get
    End Property

    Friend ReadOnly Property cFRM_EventTab_First As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_First
        Get
            Return New Panel
        End Get
    End Property

    ''' <summary>
    ''' From here, the first-event members map to this control's real widgets, which is how
    ''' LoadFieldsforEvent shows, hides and fills the editor's fields.
    ''' </summary>
    Friend ReadOnly Property cLBL_EventParameter_FirstEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_FirstEvent
        Get
            Return LBL_EventParameter
        End Get
    End Property

    Friend ReadOnly Property cLBL_Operator_FirstEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_FirstEvent
        Get
            Return LBL_EventOperator
        End Get
    End Property

    Friend ReadOnly Property cLBL_EventValue_FirstEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_FirstEvent
        Get
            Return LBL_EventValue
        End Get
    End Property

    Friend ReadOnly Property cLBL_EventFirstObject_FirstEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_FirstEvent
        Get
            Return LBL_EventFirstObject
        End Get
    End Property

    Friend ReadOnly Property cLBL_EventSecondObject_FirstEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_FirstEvent
        Get
            Return LBL_EventSecondObject
        End Get
    End Property

    ''' <summary>
    ''' LoadEvent, the change handler and ValidateMe all read this same combo, so changes made
    ''' through the interface appear directly in the editor.
    ''' </summary>
    Friend ReadOnly Property cCMB_EventParameter_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_FirstEvent
        Get
            Return CMB_EventParameter
        End Get
    End Property

    Friend ReadOnly Property cCMB_EventOperator_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_FirstEvent
        Get
            Return CMB_EventOperator
        End Get
    End Property

    ''' <summary>
    ''' The real value box, which ValidateMe requires to be non-empty and numeric.
    ''' </summary>
    Friend ReadOnly Property cTXT_EventValue_FirstEvent As TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_FirstEvent
        Get
            Return TXT_EventValue
        End Get
    End Property

    Friend ReadOnly Property cCMB_EventValueUnits_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_FirstEvent
        Get
            Return CMB_EventValueUnits
        End Get
    End Property

    Friend ReadOnly Property cCMB_EventFirstObject_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_FirstEvent
        Get
            Return CMB_EventFirstObject
        End Get
    End Property

    ''' <summary>
    ''' The first location combo is returned alongside its object combo; LoadEvent sets it only
    ''' after the object has been selected.
    ''' </summary>
    Friend ReadOnly Property cCMB_EventFirstLocation_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_FirstEvent
        Get
            Return CMB_EventFirstLocation
        End Get
    End Property

    Friend ReadOnly Property cCMB_EventSecondObject_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_FirstEvent
        Get
            Return CMB_EventSecondObject
        End Get
    End Property

    ''' <summary>
    ''' The last of the real first-event widgets; the second-event members below return only
    ''' detached widgets.
    ''' </summary>
    Friend ReadOnly Property cCMB_EventSecondLocation_FirstEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_FirstEvent
        Get
            Return CMB_EventSecondLocation
        End Get
    End Property

    ''' <summary>
    ''' Every second-event member returns a new detached widget, because this control edits a single
    ''' event.
    ''' </summary>
    Friend ReadOnly Property cTAB_Event_SecondEvent As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_SecondEvent
        Get
            Return New RENVEVIATabPage
        End Get
    End Property

    Friend ReadOnly Property cFRM_EventTab_Second As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_Second
        Get
            Return New Panel
        End Get
    End Property

    Friend ReadOnly Property cLBL_EventParameter_SecondEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_SecondEvent
        Get
            Return New Label
        End Get
    End Property

    Friend ReadOnly Property cLBL_Operator_SecondEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_SecondEvent
        Get
            Return New Label
        End Get
    End Property

    Friend ReadOnly Property cLBL_EventValue_SecondEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_SecondEvent
        Get
            Return New Label
        End Get
    End Property

    Friend ReadOnly Property cLBL_EventFirstObject_SecondEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_SecondEvent
        Get
            Return New Label
        End Get
    End Property

    Friend ReadOnly Property cLBL_EventSecondObject_SecondEvent As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_SecondEvent
        Get
            Return New Label
        End Get
    End Property

    ''' <summary>
    ''' Each read yields a different combo, so values set through one read cannot be read back
    ''' through another.
    ''' </summary>
    Friend ReadOnly Property cCMB_EventParameter_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_SecondEvent
        Get
            Return New AFTComboBox
        End Get
    End Property

    Friend ReadOnly Property cCMB_EventOperator_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_SecondEvent
        Get
            Return New AFTComboBox
        End Get
    End Property

    Friend ReadOnly Property cTXT_EventValue_SecondEvent As TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_SecondEvent
        Get
            Return New TextBox
        End Get
    End Property

    Friend ReadOnly Property cCMB_EventValueUnits_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_SecondEvent
        Get
            Return New AFTComboBox
        End Get
    End Property

    Friend ReadOnly Property cCMB_EventFirstObject_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_SecondEvent
        Get
            Return New AFTComboBox
        End Get
    End Property

    Friend ReadOnly Property cCMB_EventFirstLocation_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_SecondEvent
        Get
            Return New AFTComboBox
        End Get
    End Property

    Friend ReadOnly Property cCMB_EventSecondObject_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_SecondEvent
        Get
            Return New AFTComboBox
        End Get
    End Property

    Friend ReadOnly Property cCMB_EventSecondLocation_SecondEvent As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_SecondEvent
        Get
            Return New AFTComboBox
        End Get
    End Property

    ''' <summary>
    ''' The absolute and relative options, together with all transient-data members that follow,
    ''' return fresh unattached instances.
    ''' </summary>
    Friend ReadOnly Property cOPT_AbsoluteTransient_Absolute As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Absolute
        Get
            Return New RadioButton
        End Get
    End Property

    Friend ReadOnly Property cOPT_AbsoluteTransient_Relative As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Relative
        Get
            Return New RadioButton
        End Get
    End Property

    Friend ReadOnly Property cTAB_TransientData_FirstTransient As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_FirstTransient
        Get
            Return New RENVEVIATabPage
        End Get
    End Property

    Friend ReadOnly Property cFRM_TransientTab_FirstTransient As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_FirstTransient
        Get
            Return New Panel
        End Get
    End Property

    ''' <summary>
    ''' A new grid is created on each read and never added to the control.
    ''' </summary>
    Friend ReadOnly Property cGRD_TransientData_FirstTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_FirstTransient
        Get
            Return New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        End Get
    End Property

    Friend ReadOnly Property cBTN_EditTransGrid_FirstTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_FirstTransient
        Get
            Return New Button
        End Get
    End Property

    Friend ReadOnly Property cBTN_ShowGraph_FirstTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_FirstTransient
        Get
            Return New Button
        End Get
    End Property

    Friend ReadOnly Property cCHK_RepeatTransient_FirstTransient As CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_FirstTransient
        Get
            Return New CheckBox
        End Get
    End Property

    Friend ReadOnly Property cTAB_TransientData_SecondTransient As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_SecondTransient
        Get
            Return New RENVEVIATabPage
        End Get
    End Property

    Friend ReadOnly Property cFRM_TransientTab_SecondTransient As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_SecondTransient
        Get
            Return New Panel
        End Get
    End Property

    Friend ReadOnly Property cGRD_TransientData_SecondTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_SecondTransient
        Get
            Return New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        End Get
    End Property

    Friend ReadOnly Property cBTN_EditTransGrid_SecondTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_SecondTransient
        Get
            Return New Button
        End Get
    End Property

    Friend ReadOnly Property cBTN_ShowGraph_SecondTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_SecondTransient
        Get
            Return New Button
        End Get
    End Property

    Friend ReadOnly Property cCHK_RepeatTransient_SecondTransient As CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_SecondTransient
        Get
            Return New CheckBox
        End Get
    End Property

    ''' <summary>
    ''' The failure-transient option, tab, grid and button members follow the same throwaway pattern
    ''' as the transient-data members above.
    ''' </summary>
    Friend ReadOnly Property cOPT_AbsoluteTransientFailure_Absolute As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Absolute
        Get
            Return New RadioButton
        End Get
    End Property

    Friend ReadOnly Property cOPT_AbsoluteTransientFailure_Relative As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Relative
        Get
            Return New RadioButton
        End Get
    End Property

    Friend ReadOnly Property cTAB_FailureTransientData_ClosingTransient As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_ClosingTransient
        Get
            Return New RENVEVIATabPage
        End Get
    End Property

    Friend ReadOnly Property cFRM_FailureTransientTab_ClosingTransient As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_ClosingTransient
        Get
            Return New Panel
        End Get
    End Property

    Friend ReadOnly Property cGRD_FailureTransientData_ClosingTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_ClosingTransient
        Get
            Return New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        End Get
    End Property

    Friend ReadOnly Property cBTN_EditFailureTransGrid_ClosingTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_ClosingTransient
        Get
            Return New Button
        End Get
    End Property

    Friend ReadOnly Property cBTN_ShowFailureGraph_ClosingTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_ClosingTransient
        Get
            Return New Button
        End Get
    End Property

    Friend ReadOnly Property cTAB_FailureTransientData_OpeningTransient As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_OpeningTransient
        Get
            Return New RENVEVIATabPage
        End Get
    End Property

    Friend ReadOnly Property cFRM_FailureTransientTab_OpeningTransient As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_OpeningTransient
        Get
            Return New Panel
        End Get
    End Property

    Friend ReadOnly Property cGRD_FailureTransientData_OpeningTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_OpeningTransient
        Get
            Return New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        End Get
    End Property

    Friend ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_OpeningTransient
        Get
            Return New Button
        End Get
    End Property

    Friend ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_OpeningTransient
        Get
            Return New Button
        End Get
    End Property

    ''' <summary>The event control belongs to no junction.</summary>
    Friend ReadOnly Property cFormJCTObj As CJctCommon Implements JUNCTION.iCommonJunctionTransientform.cFormJCTObj
        Get
            ' Code reading this member through the interface receives Nothing rather than a
            ' junction object.
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns a new label that is never placed on the control, so text written to it is not
    ''' displayed.
    ''' </summary>
    Friend ReadOnly Property cLBL_ConnectedPipe_Upstream As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_ConnectedPipe_Upstream
        Get
            Return New Label
        End Get
    End Property

End Class
