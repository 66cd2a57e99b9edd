Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports ArrowGlobal.Structures
Imports ArrowGlobal.Enums

Partial Friend Class CPipe

    Friend Function MDParamIndex(ByRef Param As Integer) As Integer

        '-- returns the index of the required parameter id that describes a parameter
        '-- should only be determined if the dependentparam property is true and the number of dependent props is > 0
        '-- applies to pressure, wall diameter,

        If GlobalMod.EXE_Mode Then
            ' Only in EXE mode are runtime errors skipped, so the search carries on.
            On Error Resume Next
        End If
        Dim cnt As Integer

        ' 0 means not found, because the list is 1-based and slot 0 is never searched.
        MDParamIndex = 0
        For cnt = 1 To mvarNumMDParameters
            If mvarMDParameters(cnt) = Param Then
                MDParamIndex = cnt
                ' If an id appears twice, the first position wins.
                Exit For
            End If
        Next cnt

    End Function

End Class
