''' <summary>
''' Groups child controls in a panel whose caption is a check box, so ticking or unticking it
''' switches the enabled state of the panel's contents. A change to the embedded check box runs
''' ChkChanged. When RENVEVIACheckEventEnable is set, ChkChanged passes the panel, the new state and
''' the two option flags to EnableControlsInContainer, then raises CheckedChanged. The background
''' paint draws a frame whose top edge runs through the middle of the check box, and every layout
''' pass invalidates the panel so the frame follows resizes.
''' </summary>
<System.ComponentModel.DefaultEvent("CheckedChanged")> Public Class RENVEVIACheckedGroupBox
    Inherits System.Windows.Forms.Panel
    ''' <summary>
    ''' Owned by the panel and added to its Controls in the constructor; the text and checked
    ''' properties below read and write it directly.
    ''' </summary>
    Private mVarCheckBox As CheckBox = New CheckBox()
    Public Event CheckedChanged()
    Public Event CheckStateChanged()

    Friend ReadOnly Property RENVEVIACheckBox() As CheckBox
        Get
            Return mVarCheckBox
        End Get
    End Property

    <System.ComponentModel.DefaultValue("RENVEVIACheckedGroupBox")> <System.ComponentModel.Browsable(True)> <System.ComponentModel.Category("_RENVEVIA")> Public Property RENVEVIAText() As String
        Get
            Return mVarCheckBox.Text
        End Get
        Set(ByVal Value As String)
            mVarCheckBox.Text = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(False)> <System.ComponentModel.Browsable(True)> <System.ComponentModel.Category("_RENVEVIA")> Public Property RENVEVIAChecked() As Boolean
        Get
            Return mVarCheckBox.Checked
        End Get
        Set(ByVal Value As Boolean)
            ' The check box raises its own CheckedChanged, and so runs ChkChanged, only when the
            ' value actually differs, so assigning the current value leaves the contents' enabled
            ' state untouched.
            mVarCheckBox.Checked = Value
            RaiseEvent CheckedChanged()
        End Set
    End Property

    Friend Property RENVEVIACheckAndInitialize() As Boolean
        Get
            Return mVarCheckBox.Checked
        End Get
        Set(ByVal Value As Boolean)
            mVarCheckBox.Checked = Value
            ' Calls the handler directly so the contents are enabled or disabled to match even
            ' when Value equals the current state and the check box raises no change of its own.
            ChkChanged(Nothing, Nothing)
            RaiseEvent CheckedChanged()
        End Set
    End Property

    ''' <summary>
    ''' Colour of the pen that draws the frame in OnPaintBackground.
    ''' </summary>
    Private mVarLineColor As System.Drawing.Color = Color.LightGray
    <System.ComponentModel.Browsable(True)> <System.ComponentModel.Category("_RENVEVIA")> Public Property RENVEVIALineColor() As System.Drawing.Color
        Get
            Return mVarLineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mVarLineColor = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True)> <System.ComponentModel.Browsable(True)> <System.ComponentModel.Category("_RENVEVIA")> Public Property RENVEVIACheckEventEnable() As Boolean = True
    <System.ComponentModel.DefaultValue(False)> <System.ComponentModel.Browsable(True)> <System.ComponentModel.Category("_RENVEVIA")> Public Property RENVEVIACheckEventChangeOnlyIfDifferentOption() As Boolean = False
    <System.ComponentModel.DefaultValue(True)> <System.ComponentModel.Browsable(True)> <System.ComponentModel.Category("_RENVEVIA")> Public Property RENVEVIACheckEventClearTextOption() As Boolean = True
    <System.ComponentModel.DefaultValue(True)> <System.ComponentModel.Browsable(True)> <System.ComponentModel.Category("_RENVEVIA")> Public Property RENVEVIALineShow() As Boolean = True

    Public Sub New()
        MyBase.New()
        With mVarCheckBox
            .Text = "RENVEVIACheckedGroupBox"
            .AutoSize = True
            .Padding = New System.Windows.Forms.Padding(1, 0, 0, 0)
            MyBase.Controls.Add(mVarCheckBox)
            ' The frame's top edge is computed from this Top and the check box height, so moving
            ' the caption moves the line with it.
            .Location = New System.Drawing.Point(8, 4)
            .Tag = "RENVEVIACheckedGroupBox"
        End With
        ' Every toggle, whether by the user or by either checked property, is routed through
        ' ChkChanged.
        AddHandler mVarCheckBox.CheckedChanged, AddressOf ChkChanged
    End Sub

    Private Sub ChkChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' When this flag is off, the contents keep their current state and only CheckedChanged is
        ' raised.
        If RENVEVIACheckEventEnable Then
            If mVarCheckBox.Checked = True Then
                EnableControlsInContainer(Nothing, Me, True, RENVEVIACheckEventChangeOnlyIfDifferentOption, RENVEVIACheckEventClearTextOption)
            Else
                EnableControlsInContainer(Nothing, Me, False, RENVEVIACheckEventChangeOnlyIfDifferentOption, RENVEVIACheckEventClearTextOption)
            End If
        End If
        RaiseEvent CheckedChanged()
    End Sub

    Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)

        MyBase.OnLayout(levent)
        ' Forces a repaint so the frame, which depends on Width, Height and the check box
        ' position, is redrawn after a resize.
        Me.Invalidate()

    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)

        MyBase.OnPaintBackground(e)

        If RENVEVIALineShow Then
            ' With Top 4 and Height 17 this gives 4 + 17 \ 2 - 1 = 11, so the top edge sits at y
            ' 11 and a rectangle height of Height - 12 puts the bottom edge on row Height - 1.
            Dim mVarCheckBoxCenter As Integer = mVarCheckBox.Top + mVarCheckBox.Height \ 2 - 1
            Using mVarPen As New System.Drawing.Pen(mVarLineColor)
                ' Width - 1 keeps the right edge inside the client area because a one-pixel
                ' DrawRectangle covers x through x + width; the check box, a child control, paints
                ' over the line where they cross.
                e.Graphics.DrawRectangle(mVarPen, 0, mVarCheckBoxCenter, Me.Width - 1, Me.Height - mVarCheckBoxCenter - 1)
            End Using
        End If

    End Sub

End Class
