Option Strict Off
Option Explicit On

Imports System.Drawing

''' <summary>
''' What the model data window (InputForm) or the output window (OutputForm) prints, exports or
''' saves: its general, pipe and junction tab pages (and the special sections, the sizing
''' summary), each with the user's choice, the font, and the options of the Print Format window.
''' </summary>
Friend Class PrintFormatProps

    Private ReadOnly mvarParentForm As System.Windows.Forms.Form

    Friend General As New Dictionary(Of String, PrintInfo)
    Friend Pipe As New Dictionary(Of String, PrintInfo)
    Friend Junction As New Dictionary(Of String, PrintInfo)
    Friend Special As New Dictionary(Of String, PrintInfo)
    Friend Font As Font = New Font("Arial", 8.25F)
    Friend PrintReference As Boolean
    Friend PrintIgnoreEmpty As Boolean
    Friend PrintSectionNewPage As Boolean
    Friend PrintModelDataExtra As Boolean

    Friend Sub New(ByVal OwnerForm As System.Windows.Forms.Form)
        MyBase.New()
        mvarParentForm = OwnerForm
    End Sub

    Friend ReadOnly Property ParentForm() As System.Windows.Forms.Form
        Get
            Return mvarParentForm
        End Get
    End Property

    ''' <summary>
    ''' Lists the pages of the window's tab controls. A page keeps the choice it had when Setup
    ''' runs again; a new page starts selected. Show follows the page's visibility. Without a
    ''' special tab control the output window offers the sizing summary as its special section.
    ''' </summary>
    Friend Sub Setup(ByVal GeneralTabs As Object, ByVal PipeTabs As Object, ByVal JunctionTabs As Object, ByVal SpecialTabs As Object, ByVal IsModelData As Boolean)
        FillFromTabs(General, GeneralTabs)
        FillFromTabs(Pipe, PipeTabs)
        FillFromTabs(Junction, JunctionTabs)
        If SpecialTabs IsNot Nothing Then
            FillFromTabs(Special, SpecialTabs)
        ElseIf Not IsModelData Then
            If Not Special.ContainsKey("Sizing Summary") Then
                Special.Add("Sizing Summary", New PrintInfo("Sizing Summary", True, True, False, Nothing))
            End If
        End If
    End Sub

    Private Sub FillFromTabs(ByVal List As Dictionary(Of String, PrintInfo), ByVal Tabs As Object)
        Dim OldList As New Dictionary(Of String, PrintInfo)(List)
        Dim Key As String
        Dim IsSelected As Boolean

        List.Clear()
        If Tabs Is Nothing Then Exit Sub
        For Each Page As Object In Tabs.TabPages
            Key = CStr(Page.Name)
            If String.IsNullOrEmpty(Key) Then Key = CStr(Page.Text)
            If List.ContainsKey(Key) Then Continue For
            IsSelected = True
            If OldList.ContainsKey(Key) Then IsSelected = OldList(Key).Selected
            List.Add(Key, New PrintInfo(CStr(Page.Text), IsSelected, CBool(Page.PageVisible), PrintSectionNewPage, Page))
        Next
    End Sub

End Class
