' Takes a snapshot of the live pipe and junction collections and later writes it back over them,
' for pipes, junctions or both as a backupEnum value chooses. SaveObjects fills private arrays
' with new temporary objects copied from PipeObj and JctObj. RestoreObjects copies those back by
' index and then releases the snapshot, while ReleaseObjects discards it without restoring.
' Matching save and restore calls should use the same backup type, since each kind keeps its own
' array and count.
Option Strict Off
Option Explicit On
Friend Class CBackup
	
	''' <summary>
	''' Number of pipes in the snapshot; it is reset to zero on release, so a restore without a
	''' fresh save loops zero times.
	''' </summary>
	Private backMaxPipeIndex As Integer
    Private backMaxJctIndex As Integer

    ''' <summary>
    ''' Snapshot arrays are filled from index 1 to match the live arrays, and element 0 is left
    ''' empty.
    ''' </summary>
    Private backPipeObj() As CPipe
    Private backJctObj() As CJctCommon

    Friend Sub SaveObjects(ByRef backupType As backupEnum)
        If EXE_Mode Then On Error Resume Next
        Select Case backupType
            Case backupEnum.backupPipes
                SavePipes()
            Case backupEnum.backupJunctions
                SaveJunctions()
            Case backupEnum.backupPipesAndJunctions
                SavePipes()
                SaveJunctions()
        End Select
    End Sub

	''' <summary>
	''' Restoring consumes the snapshot, so a second restore of the same kind does nothing until
	''' SaveObjects runs again.
	''' </summary>
	Friend Sub RestoreObjects(ByRef backupType As backupEnum)
        If EXE_Mode Then On Error Resume Next
        Select Case backupType
            Case backupEnum.backupPipes
                RestorePipes()
            Case backupEnum.backupJunctions
                RestoreJunctions()
            Case backupEnum.backupPipesAndJunctions
                RestorePipes()
                RestoreJunctions()
        End Select
        ReleaseObjects(backupType)
    End Sub
	
	Friend Sub ReleaseObjects(ByRef backupType As backupEnum)
        If EXE_Mode Then On Error Resume Next
        Select Case backupType
            Case backupEnum.backupPipes
                ReleasePipes()
            Case backupEnum.backupJunctions
                ReleaseJunctions()
            Case backupEnum.backupPipesAndJunctions
                ReleasePipes()
                ReleaseJunctions()
        End Select
    End Sub
	
	Private Sub SavePipes()
        backMaxPipeIndex = MaxPipeIndex
        ReDim backPipeObj(backMaxPipeIndex)
        For I As Integer = 1 To backMaxPipeIndex
            backPipeObj(I) = New CPipe
            backPipeObj(I).ThisIsATempObj = True
            backPipeObj(I).CopyMeFrom(PipeObj(I), 2)
        Next I
    End Sub
	
	Private Sub SaveJunctions()
        backMaxJctIndex = MaxJctIndex
        ReDim backJctObj(backMaxJctIndex)
        For I As Integer = 1 To backMaxJctIndex
            backJctObj(I) = New CJctCommon
            backJctObj(I).ThisIsATempObj = True
            ' The junction type is set on the copy before CopyMeFrom, so the data is copied into
            ' an object of the same type as the live junction.
            backJctObj(I).InitializeJctType(JctObj(I).JctType)
            backJctObj(I).CopyMeFrom(JctObj(I), 2)
        Next I
    End Sub
	
	''' <summary>
	''' Copies by position, so live entries 1 to the saved count must still exist and stand for the
	''' same objects as when they were saved.
	''' </summary>
	Private Sub RestorePipes()
        For I As Integer = 1 To backMaxPipeIndex
            PipeObj(I).CopyMeFrom(backPipeObj(I), 2)
        Next I
    End Sub
	
	Private Sub RestoreJunctions()
        Dim LabelColor As System.Drawing.Color
        Dim IconRotation As System.Drawing.RotateFlipType
        Dim IconIndex As System.Drawing.RotateFlipType
		
        For I As Integer = 1 To backMaxJctIndex
            JctObj(I).CopyMeFrom(backJctObj(I), 2)

            ' After the data is copied back, the junction's icon is rebuilt: an empty label color,
            ' a negative rotation or a negative icon index falls back to the user default in
            ' ToolboxData for that junction type.
            LabelColor = JctObj(I).WSLabelColor
            If LabelColor.IsEmpty Then LabelColor = ToolboxData(JctObj(I).JctType).UserDefaultColor

            IconRotation = JctObj(I).IconRotation
            If IconRotation < 0 Then IconRotation = ToolboxData(JctObj(I).JctType).UserDefaultRotation

            IconIndex = JctObj(I).IconIndex
            If IconIndex < 0 Then IconIndex = ToolboxData(JctObj(I).JctType).UserDefaultIcon
            JctObj(I).GoJunction.Image.Image = GetJunctionIcon(CType(JctObj(I).JctType, JunctionTypeEnum), CInt(IconIndex), IconRotation, LabelColor, False)
        Next I
    End Sub
	
	Private Sub ReleasePipes()
        Dim I As Integer
		
		If EXE_Mode Then On Error Resume Next
		For I = 1 To backMaxPipeIndex
			backPipeObj(I) = Nothing
		Next I
        backPipeObj = Nothing
        backMaxPipeIndex = 0
    End Sub
	Private Sub ReleaseJunctions()
        Dim I As Integer
        If EXE_Mode Then On Error Resume Next
        For I = 1 To backMaxJctIndex
            backJctObj(I) = Nothing
        Next I
        backJctObj = Nothing
        backMaxJctIndex = 0
    End Sub
End Class
