' Enums of VisualOptionsForm that the code uses.
Partial Class VisualOptionsForm
    ' Database section numbers of CDatabaseObject.GetDBSectionHeader and OUTPUT.GetDBDefault: section 10 is
    ' "[VISUAL PREFERENCES]". Declared here so that it is not taken for System.Data.DbType.
    Private Enum DBType
        dbtVisual = 10
    End Enum
End Class
