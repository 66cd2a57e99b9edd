' Windows Forms dialog declaring the labels, text boxes, group boxes and combo boxes for
' genetic-algorithm, constraint-tolerance and print settings, plus a property holding an
' OptimizationControlForm reference.
Partial Friend Class AdvOptCtrl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods in this class attach to these controls' events with Handles clauses;
    ''' the fields are also Public, so any code that holds the form can read and change the controls
    ''' directly.
    ''' </summary>
    Public WithEvents LBL_GAMutationRate As System.Windows.Forms.Label
    Public WithEvents TXT_GACrossoverRate As System.Windows.Forms.TextBox
    Public WithEvents LBL_GACrossoverRate As System.Windows.Forms.Label
    Public WithEvents TXT_GARandomNumberSeed As System.Windows.Forms.TextBox
    Public WithEvents LBL_GARandomNumberSeed As System.Windows.Forms.Label
    Public WithEvents FRM_Population As System.Windows.Forms.GroupBox
    Public WithEvents TXT_GAPopulation As System.Windows.Forms.TextBox
    Public WithEvents CMB_GANumDiscreteAboveOptimum As CodeBase.AFTComboBox
    Public WithEvents TXT_GAPopulationMultiplier As System.Windows.Forms.TextBox
    Public WithEvents LBL_GANumDiscreteAboveOptimum As System.Windows.Forms.Label
    Public WithEvents FRM_Constraints As System.Windows.Forms.GroupBox
    Public WithEvents TXT_ActiveConstraintTol As System.Windows.Forms.TextBox
    Public WithEvents LBL_ActiveConstraintTol As System.Windows.Forms.Label
    Public WithEvents TXT_ViolatedConstraintTol As System.Windows.Forms.TextBox
    Public WithEvents LBL_ViolatedConstraintTol As System.Windows.Forms.Label
    Public WithEvents FRM_Print As System.Windows.Forms.GroupBox
    Public WithEvents CMB_DebugSeparator As CodeBase.AFTComboBox
    Public WithEvents CMB_IPRINT As CodeBase.AFTComboBox
    Public WithEvents LBL_Description As System.Windows.Forms.Label

    ''' <summary>
    ''' Get and Set read and write _OptControlForm directly with no validation, so any value,
    ''' including Nothing, is accepted.
    ''' </summary>
    Friend Property OptControlForm() As OptimizationControlForm
        Get
            Return _OptControlForm
        End Get
        Set(ByVal value As OptimizationControlForm)
            _OptControlForm = value
        End Set
    End Property

End Class
