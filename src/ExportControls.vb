' Collects the controls to export from print format settings as a two-level list of named groups
' whose leaves wrap the first control on each selected tab page. AddPrintformat appends four
' groups per call, and ReIndexControls then numbers every group and child in a single running
' sequence. Groups always carry a null control, so only leaves point at real controls.
Imports Arrow
Imports DevExpress.XtraEditors

Friend Class ExportControl
    Friend Property Export As Boolean
    Friend Property Name As String
    Friend Property CTRL As Control
    ''' <summary>
    ''' Stays -1 until ReIndexControls assigns a position.
    ''' </summary>
    Friend Property index As Integer = -1
    Friend Property Children As New List(Of ExportControl)

    Public Sub New(ByVal sName As String, ByVal bExport As Boolean, ByVal cCTRL As Control)
        Me.Name = sName
        Me.Export = bExport
        Me.CTRL = cCTRL
    End Sub
End Class

Friend Class ExportControls
    Inherits List(Of ExportControl)
    Public Sub New()

    End Sub

    Public Sub AddPrintformat(ByVal PF As PrintFormatProps)

        ' Group names use the first character of the parent form's name, so an empty name throws
        ' here, before anything is added.
        Dim n As New ExportControl(PF.ParentForm.Name.Substring(0, 1) & " General", True, Nothing)
        Dim p As New ExportControl(PF.ParentForm.Name.Substring(0, 1) & " Pipes", True, Nothing)
        Dim j As New ExportControl(PF.ParentForm.Name.Substring(0, 1) & " Junctions", True, Nothing)
        Dim o As New ExportControl(PF.ParentForm.Name.Substring(0, 1) & " Special", True, Nothing)
        Try
            For Each q In PF.General.Values
                If q.Selected = True Then
                    ' Items are skipped when they have no tab page, an empty tab page, or a null
                    ' first control, so a group may end with no children.
                    If q.TabPage Is Nothing Then Continue For
                    If q.TabPage.Controls.Count > 0 Then
                        If q.TabPage.Controls(0) Is Nothing Then Continue For
                        Dim m As New ExportControl(q.Text, True, q.TabPage.Controls(0))
                        n.Children.Add(m)
                    End If

                End If
            Next
            For Each q In PF.Pipe.Values
                If q.Selected = True Then
                    If q.TabPage Is Nothing Then Continue For
                    If q.TabPage.Controls.Count > 0 Then
                        If q.TabPage.Controls(0) Is Nothing Then Continue For
                        Dim m As New ExportControl(q.Text, True, q.TabPage.Controls(0))
                        p.Children.Add(m)
                    End If
                End If
            Next
            For Each q In PF.Junction.Values
                If q.Selected = True Then
                    If q.TabPage Is Nothing Then Continue For
                    If q.TabPage.Controls.Count > 0 Then
                        If q.TabPage.Controls(0) Is Nothing Then Continue For
                        Dim m As New ExportControl(q.Text, True, q.TabPage.Controls(0))
                        j.Children.Add(m)
                    End If
                End If
            Next
            For Each q In PF.Special.Values
                If q.Selected = True Then
                    If q.TabPage Is Nothing Then Continue For
                    If q.TabPage.Controls.Count > 0 Then
                        If q.TabPage.Controls(0) Is Nothing Then Continue For
                        Dim m As New ExportControl(q.Text, True, q.TabPage.Controls(0))
                        o.Children.Add(m)
                    End If
                End If
            Next
        Catch ex As Exception
            ' Rethrowing leaves this list unchanged, because the partly filled groups are never
            ' added.
            Throw

        End Try

        ' These run after the Try block, so every call that completes appends four groups in
        ' this fixed order, including groups with no children.
        Me.Add(n)
        Me.Add(p)
        Me.Add(j)
        Me.Add(o)
    End Sub

    ''' <summary>
    ''' Numbers depth first, with each group followed by its own children. With StartIndex 5, a
    ''' group with two children and a group with none get 5, 6, 7 and then 8 for the second group.
    ''' Only one level of Children is visited.
    ''' </summary>
    Public Sub ReIndexControls(ByVal StartIndex As Integer)
        For Each b In Me
            b.index = StartIndex
            StartIndex += 1
            For Each c In b.Children
                c.index = StartIndex
                StartIndex += 1
            Next
        Next

    End Sub



End Class
