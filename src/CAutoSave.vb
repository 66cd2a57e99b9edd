Option Strict Off
Option Explicit On
''' <summary>
''' Each Increment call counts as one minute. When the count reaches the limit, a file save is
''' issued.
''' </summary>
Friend Class CAutoSave

    '********************************************************************
    ' This class handles and auto save feature that must be initiated
    ' and Halt by the FormMDI timer.  I used a timer that fires every
    ' second so I can eventually implement an autobackup...But right
    ' now I simply incremnt a counter every minute untill we get to
    ' say ten minutes and then I issue a FileSave command and start
    ' all over...The starting and stopping of the the timer is done in
    ' the program as well...
    '
    '*******************************************************************
    Private mvarNumMinutes As Integer
    Private mvarNumMinuesToAutoSave As Integer
    Friend AutoSaveStarted As Boolean

#Region " Class Constructors and Destructors "
    Private Sub Class_Initialize_Renamed()
        ' class initialize procedure - fires when object of this clas is firat created
        Me.mvarNumMinutes = 0
        Me.mvarNumMinuesToAutoSave = 10
    End Sub
    Friend Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
#End Region

    Friend Sub Increment()


        ' this sub increments the number of minutes counter
        Me.mvarNumMinutes = Me.mvarNumMinutes + 1


        ' now check if it is time to save
        If Me.mvarNumMinutes >= Me.mvarNumMinuesToAutoSave And DemoType = 0 And Not ViewerVersion AndAlso Not AutoSaveStarted Then
            ' lets perform an auto save - ONLY FOR NON-DEMO VERSIONS

            AutoSaveStarted = True
            FORMMDI.MNU_FileSave()
            ' reset counter
            Me.mvarNumMinutes = 0
        End If

    End Sub

    Friend Sub StartAutoSave()
        If DemoType = 0 Then
            ' Starting always resets the counter so that a full interval passes before the first
            ' save.
            Me.mvarNumMinutes = 0
            FORMMDI.TIM_AutoSave.Enabled = True
        Else
            Me.mvarNumMinutes = 0
            FORMMDI.TIM_AutoSave.Enabled = False
        End If
    End Sub
    Friend Sub StopAutoSave()
        Try
            Me.mvarNumMinutes = 0
            FORMMDI.TIM_AutoSave.Enabled = False
        Catch ex As Exception

        End Try
    End Sub
    Friend Property NumMinuesToAutoSave() As Integer
        Get
            NumMinuesToAutoSave = Me.mvarNumMinuesToAutoSave
        End Get
        Set(ByVal Value As Integer)
            ' Only 1 to 59 minutes is accepted. Any other value falls back to 10 and writes 10 to
            ' the general preference, while valid values leave the preference untouched.
            If Value > 0 And Value < 60 Then
                Me.mvarNumMinuesToAutoSave = Value
            Else
                Me.mvarNumMinuesToAutoSave = 10
                ' set global value
                COMPDATA.GeneralPref.AutoSaveMinutes = Me.mvarNumMinuesToAutoSave
            End If

        End Set
    End Property

End Class
