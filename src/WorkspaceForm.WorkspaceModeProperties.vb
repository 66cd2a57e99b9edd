' Holds the workspace form's editing state and background picture, keeping toolbox buttons, menu
' text and the diagram in step with each value as it is set. Setting UndoFlag always clears the
' redo flag and, for every value except EditGO, drops the diagram's open transaction and undo
' history. Setting WorkspaceMode first unchecks all tool buttons and then checks the one for the
' new mode. Setting BackgroundPicturePath frees the old image, then either clears the background
' or loads and scales the new file, reporting load errors in a message box. ShowHints opens a
' modal list of keyboard shortcuts over the diagram.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.XtraBars.Docking2010.Views.Tabbed
Imports DevExpress.XtraSpreadsheet
Imports System.Text
Imports DevExpress.Spreadsheet
Imports DevExpress.Compatibility.System.ComponentModel
Imports DevExpress.XtraEditors.Repository
Imports Northwoods.Go
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports GlobalMod
Partial Friend Class WorkspaceForm
    Inherits System.Windows.Forms.Form

    Friend Property SaveLastViewFlag As Boolean
        Get
            Return mSaveLastViewFlag
        End Get
        Set(ByVal Value As Boolean)
            mSaveLastViewFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' Any assignment resets RedoFlag; the edit menus are refreshed only after the diagram has been
    ''' dealt with, so they show the final state.
    ''' </summary>
    Friend Property UndoFlag() As editEnum
        Get
            Return mUndoFlag
        End Get
        Set(ByVal Value As editEnum)
            mUndoFlag = Value
            Me.RedoFlag = False
            Select Case Value
                ' EditGO leaves the diagram's transaction and undo stack as they are, so only this
                ' value keeps diagram-level undo available.
                Case editEnum.EditGO

                Case Else
                    ' The open transaction is aborted before the history is cleared, so no
                    ' half-finished edit stays behind once the undo stack is emptied.
                    Me.DiagramWS.AbortTransaction()
                    Me.DiagramWS.Document.UndoManager.Clear()
            End Select
            WORKMOD.UpdateEditMenus()
        End Set
    End Property

    Friend Property RedoFlag() As Boolean
        Get
            Return _RedoFlag
        End Get
        Set(ByVal Value As Boolean)
            _RedoFlag = Value
        End Set
    End Property

    Friend Property BackgroundPictureExists As Boolean
        Get
            Return _BackgroundPictureExists
        End Get
        Set(ByVal Value As Boolean)
            _BackgroundPictureExists = Value
        End Set
    End Property

    Friend Property WorkspaceMode() As workspaceModeEnum
        Get
            WorkspaceMode = mvarWorkspaceMode
        End Get
        Set(ByVal Value As workspaceModeEnum)
            ' The stored mode changes first, and then every button and the hold state are reset,
            ' so switching modes never leaves the previous tool checked.
            mvarWorkspaceMode = Value
            'First reset everything and then evaluate the setting.
            ToolboxAnnotation.Checked = False
            ToolboxPipe.Checked = False
            HoldWorkspaceState = False
            clearJctCheck()  'clear all of the Node shape buttons checked state
            Select Case Value
                Case workspaceModeEnum.workspaceModeAnnotate : ToolboxAnnotation.Checked = True
                Case workspaceModeEnum.workspaceModeDrawSinglePipe : ToolboxPipe.Checked = True
                ' Only the two "multiple" modes set HoldWorkspaceState; single pipe and annotate
                ' leave it False after the reset.
                Case workspaceModeEnum.workspaceModeDrawMultiplePipe : ToolboxPipe.Checked = True : HoldWorkspaceState = True
                Case workspaceModeEnum.workspaceModeDrawMultipleJunctions
                    ' The junction button named by currentMultiJct is checked again, since
                    ' clearJctCheck has just unchecked all of them.
                    setJctCheck(currentMultiJct)
                    HoldWorkspaceState = True

                ' None keeps everything in the reset state.
                Case workspaceModeEnum.workspaceModeNone
            End Select
        End Set
    End Property
    Friend Property BackgroundPicturePath As String
        Get
            BackgroundPicturePath = mvarbackgroundPicturePath
        End Get
        Set(ByVal Value As String)
            'As soon as we get a new value then dispose of any existing background image (if any)
            'to reduce memory requirements
            If DiagramWS.AFTBackgroundImage.Image Is Nothing = False Then
                DiagramWS.AFTBackgroundImage.Image.Dispose()
                DiagramWS.AFTBackgroundImage.Image = Nothing
            End If
            Try
                'Handle the situation where we have a situation where there is no new path string.
                If Value = "" Then
                    ' An empty path clears the flag, the diagram's background image and the
                    ' GoImage in the background layer.
                    Me.BackgroundPictureExists = False
                    'We better remove the background layer image if it exists
                    Me.DiagramWS.BackgroundImage = Nothing
                    Dim viewBackgroundImage As GoImage = Nothing
                    Dim objGoObj As GoObject
                    ' When the layer holds several GoImage objects, only the last one found has
                    ' its image cleared.
                    For Each objGoObj In Me.DiagramWS.BackgroundLayer
                        If TypeOf objGoObj Is GoImage Then
                            viewBackgroundImage = objGoObj
                        End If
                    Next
                    If Not viewBackgroundImage Is Nothing Then
                        viewBackgroundImage.Image = Nothing
                    End If
                    mvarbackgroundPicturePath = ""
                    FORMMenus.tb_File_LoadBackgroundPicture.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Load Background Picture") & "..."
                Else
                    Dim temp As String = mvarbackgroundPicturePath
                    ' The new path is stored before the load is tried, so if the inner handlers
                    ' catch a failure the path keeps the new value while BackgroundPictureExists
                    ' becomes False.
                    Me.mvarbackgroundPicturePath = Value
                    Try
                        Dim PicturePath As String = Value
                        ' A missing file is looked for by name in the project's folder. For
                        ' example, a stored "Pics\site.png" with the project in folder X becomes
                        ' X\site.png.
                        If System.IO.File.Exists(PicturePath) = False Then
                            'We may be re-loading the project on a PC and/or different folder name
                            'So cannot assume the user has used the standard picture folder name
                            'Let's assume they have.
                            PicturePath = IO.Path.Combine(IO.Path.GetDirectoryName(ProjectPathName), IO.Path.GetFileName(PicturePath))
                        End If

                        ' If neither location has the file, FileNotFoundException goes to the
                        ' first handler. A file that cannot be read as an image goes to the
                        ' general handler.
                        DiagramWS.AFTBackgroundImage.Image = Image.FromFile(PicturePath)

                        'this bitmaps cannot be saved in Gocanvas (v1.5.0.3) so toggle the printable property
                        'every time it is displayed, otherwise there are mismatch from the background layer and the work area
                        DiagramWS.AFTBackgroundImage.Printable = True
                        ' The width and height are multiplied by the scaling preference. For
                        ' example, a width of 800 with a scaling of 0.5 becomes 400.
                        DiagramWS.AFTBackgroundImage.Width = DiagramWS.AFTBackgroundImage.Width * COMPDATA.WorkspacePref.BackgroundPictureScaling
                        DiagramWS.AFTBackgroundImage.Height = DiagramWS.AFTBackgroundImage.Height * COMPDATA.WorkspacePref.BackgroundPictureScaling
                        'Change the menu text and set backgroundPictureExists property
                        'Track change in whether image exists instead of file path
                        Me.BackgroundPictureExists = True
                        FORMMenus.tb_File_LoadBackgroundPicture.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Un&load Background Picture")
                    Catch exFileNotFound As System.IO.FileNotFoundException
                        Dim sbMessage As New System.Text.StringBuilder
                        sbMessage.AppendLine("There was a problem loading the background image.")
                        ' The exception's own message is added so the user can see which file was
                        ' not found.
                        sbMessage.Append("File Not Found: ").AppendLine(exFileNotFound.Message)
                        ShowMessage(sbMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        Me.BackgroundPictureExists = False
                    Catch ex As Exception
                        'Incase we got an invalid file type this will catch things up
                        Dim sb As New System.Text.StringBuilder
                        sb.AppendLine("There was a problem loading the background image.")
                        sb.AppendLine("It may be too large or the wrong file type.")
                        sb.AppendLine()
                        sb.AppendLine("Try making your background image smaller and then rescale the image under ""Tools-->Options"".")
                        ShowMessage(sb, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        Me.BackgroundPictureExists = False
                    End Try
                End If
            Catch ex As Exception
                ' Errors not caught by the inner handlers, such as those from the clearing branch
                ' or the menu text update, reset both the flag and the stored path.
                Me.BackgroundPictureExists = False
                mvarbackgroundPicturePath = ""
            End Try
        End Set
    End Property
    Friend Sub ShowHints()
        Dim hintsForm As New InfoForm
        With hintsForm
            .Text = "Keyboard Shortcuts"
            .LBL_Header.Text = "Quick Reference of Workspace and Properties Window Keyboard Shortcuts:"
            Dim DataArray() As String = Nothing
            Dim DataArrayCount As Integer
            ' BuildKeyboardString fills DataArray and DataArrayCount by reference before they are
            ' passed to the dialog.
            BuildKeyboardString(DataArray, DataArrayCount)
            .HelpTopic = 589
            ' The diagram's location is relative to the form, so it is converted to screen
            ' coordinates and the list is placed 4 pixels inside the diagram's top-left corner.
            Dim loc As System.Drawing.PointF = Me.PointToScreen(DiagramWS.Location)
            .ShowDataWithArray(loc.X + 4, loc.Y + 4, DataArray, DataArrayCount, True, True)
        End With
        ' ShowDialog blocks until the user closes the form, so Dispose runs only after that.
        hintsForm.ShowDialog()
        hintsForm.Dispose()
    End Sub
    Friend Sub BTN_CloseWizard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' The click is passed on to the renumber wizard command on FORMMDI.
        FORMMDI.MNU_EditRenumberWizard()
    End Sub
End Class
