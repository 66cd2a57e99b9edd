Option Strict Off
Option Explicit On

' Members of PipeForm that its pieces call and no file of the first commit declares.
Partial Friend Class PipeForm

    ''' <summary>
    ''' Moves the pipe's material/size/type and friction data into the window's boxes: the mirror
    ''' of TransferMSTandFrictionData. LoadMSTData plays the part of TransferMSTData. The callers
    ''' pass 0 (window load) or 2 (after a geometry change or the default friction data button);
    ''' the code shows nothing that tells these apart, so LoadMode is taken and not used.
    ''' </summary>
    Private Sub LoadMSTandFrictionData(ByRef LocalPipeObj As CPipe, Optional ByRef LoadMSTData As Boolean = False, Optional ByVal LoadMode As Integer = 0)
        ' In EXE_Mode, any statement that raises an error is skipped, as in the transfer.
        If EXE_Mode Then On Error Resume Next

        Dim ItemFound As Boolean

        With LocalPipeObj
            If LoadMSTData = True Then
                TXT_InnerDiameter.Text = ToSTR(.ID)
                ItemFound = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, .IDUnits, False, False, False)

                TXT_WallThickness.Text = ToSTR(.WallThickness)
                ItemFound = Change_ComboBox_ListIndex(CMB_WallThicknessUnits, .WallThicknessUnits, False, False, False)

                TXT_ModulusElasticity.Text = ToSTR(.ModulusElasticity)
                ItemFound = Change_ComboBox_ListIndex(CMB_ModulusElasticityUnits, .ModulusElasticityUnits, False, False, False)

                TXT_PoissonRatio.Text = ToSTR(.PoissonRatio)

                ' "None" is what the transfer stores for an empty or user specified entry.
                If .Material <> "None" Then
                    ItemFound = Change_ComboBox_ListIndex(CMB_Material, .Material, False, False, False)
                End If
                If .Size <> "None" Then
                    ItemFound = Change_ComboBox_ListIndex(CMB_Size, .Size, False, False, False)
                End If
                If .MaterialType <> "None" Then
                    ItemFound = Change_ComboBox_ListIndex(CMB_Type, .MaterialType, False, False, False)
                End If

                ' The transfer stores "None" units for an empty dimension box.
                If .NonCylinderDimension1Units <> "None" Then
                    TXT_NonCylinder1.Text = ToSTR(.NonCylinderDimension1)
                    ItemFound = Change_ComboBox_ListIndex(CMB_NonCylinder1Units, .NonCylinderDimension1Units, False, False, False)
                Else
                    TXT_NonCylinder1.Text = ""
                End If
                If .NonCylinderDimension2Units <> "None" Then
                    TXT_NonCylinder2.Text = ToSTR(.NonCylinderDimension2)
                    ItemFound = Change_ComboBox_ListIndex(CMB_NonCylinder2Units, .NonCylinderDimension2Units, False, False, False)
                Else
                    TXT_NonCylinder2.Text = ""
                End If
            End If

            ' The transfer keeps a database name only with the database option on.
            If .RoughnessDB <> "None" And IsMSTSelected() Then
                OPT_FrictionDatabase_Database.Checked = True
                ItemFound = Change_ComboBox_ListIndex(CMB_FrictionDatabase, .RoughnessDB, False, False, False)
            Else
                OPT_FrictionDatabase_Unspecified.Checked = True
            End If

            ItemFound = Change_ComboBox_ListIndex(CMB_FrictionType, PIPEMod.GetRoughText(.RoughnessType), False, False, False)
            TXT_Friction.Text = ToSTR(.Roughness)
            If .RoughnessUnits <> "None" Then
                ItemFound = Change_ComboBox_ListIndex(CMB_FrictionUnits, .RoughnessUnits, False, False, False)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Moves the insulation (resistance row 3) into the insulation boxes: the mirror of
    ''' TransferInsulationData.
    ''' </summary>
    Private Sub LoadInsulationData(ByRef LocalPipeObj As CPipe)
        Dim InsulationNumberRow As Integer = 3 'The row in the grid containing the Insulation Information
        Dim ItemFound As Boolean

        With LocalPipeObj
            If Not CBool(.HTResistance(InsulationNumberRow).Applied) Then
                CMB_InsulationType.SelectedIndex = 0
            Else
                If CBool(.HTResistance(InsulationNumberRow).InternalResistanceFlag) Then
                    CMB_InsulationType.SelectedIndex = 2
                Else
                    CMB_InsulationType.SelectedIndex = 1
                End If

                ' The transfer stores the source list's value, which is its place in the list.
                If .HTResistance(InsulationNumberRow).ConductivitySourceType >= 0 And .HTResistance(InsulationNumberRow).ConductivitySourceType < CMB_InsulationDataSource.Items.Count Then
                    CMB_InsulationDataSource.SelectedIndex = .HTResistance(InsulationNumberRow).ConductivitySourceType
                End If
                CMB_InsulationDataName.Text = .HTResistance(InsulationNumberRow).ConductivitySourceName

                TXT_InsulationThickness.Text = ToSTR(.HTResistance(InsulationNumberRow).Thickness)
                ItemFound = Change_ComboBox_ListIndex(CMB_InsulationThicknessUnits, .ThicknessUnits, False, False, False)
            End If
        End With
    End Sub

End Class
