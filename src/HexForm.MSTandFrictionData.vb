Option Strict Off
Option Explicit On

' Members of HexForm that its pieces call.
Partial Friend Class HexForm

    '--------------------------------------------------------------------------------
    Private Sub LoadMSTandFrictionData(ByRef LocalHexObj As CJctHeatExch, _
                                       Optional ByRef LoadMSTData As Boolean = False, _
                                       Optional ByVal LoadMode As Integer = 0)
        '--------------------------------------------------------------------------------
        'purpose: moves data from junction object to screen boxes; the mirror of
        'TransferMSTandFrictionData. The callers pass 0 (window load) or 1 (after a new
        'catalog diameter); LoadMode is taken and not used.
        ' -------------------------------------------------------------------------------
        If EXE_Mode = True Then On Error Resume Next
        '----------------------------------------------------------------------------
        Dim ItemFound As Boolean

        With LocalHexObj
            '------------------------------------------------------------------------------
            If LoadMSTData = True Then
                ' "None" is what the transfer stores for an empty or user specified entry.
                If .TubeMaterial <> "None" Then
                    ItemFound = Change_ComboBox_ListIndex(CMB_Material, .TubeMaterial, False, False, False)
                Else
                    ItemFound = Change_ComboBox_ListIndex(CMB_Material, "(User Specified)", False, False, False)
                End If
                If .TubeSize <> "None" Then
                    ItemFound = Change_ComboBox_ListIndex(CMB_Size, .TubeSize, False, False, False)
                End If
                If .TubeType <> "None" Then
                    ItemFound = Change_ComboBox_ListIndex(CMB_Type, .TubeType, False, False, False)
                End If
                ' The diameter comes last, its units first: the handlers above and the units' own clear it.
                ItemFound = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, .TubeIDUnits, False, False, False)
                TXT_InnerDiameter.Text = ToSTR(.TubeID)
            End If 'If LoadMSTData = True Then
            '------------------------------------------------------------------------------
            ' The transfer keeps a database name only with the database option on.
            If .RoughnessDB <> "None" Then
                OPT_FrictionDatabase_Database.Checked = True
                ItemFound = Change_ComboBox_ListIndex(CMB_FrictionDatabase, .RoughnessDB, False, False, False)
            Else
                OPT_FrictionDatabase_Unspecified.Checked = True
            End If
            '------------------------------------------------------------------------------
            ItemFound = Change_ComboBox_ListIndex(CMB_FrictionType, PIPEMod.GetRoughText(.RoughnessType), False, False, False)
            TXT_Friction.Text = ToSTR(.Roughness)
            If .RoughnessUnits <> "None" Then
                ItemFound = Change_ComboBox_ListIndex(CMB_FrictionUnits, .RoughnessUnits, False, False, False)
            End If
            '----------------------------------------------------------------------
        End With
    End Sub

    '--------------------------------------------------------------------------------
    Private Function IsMSTSelected() As Boolean
        '--------------------------------------------------------------------------------
        'purpose: True when a database material is chosen (not empty, not user specified),
        'as PipeForm's IsMSTSelected does for the same boxes
        ' -------------------------------------------------------------------------------
        If String.IsNullOrEmpty(CMB_Material.Text) Or CMB_Material.Text = "(User Specified)" Then
            Return False
        Else
            Return True
        End If
    End Function

End Class
