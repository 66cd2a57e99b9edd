Option Strict Off
Option Explicit On

' Members of CDatabaseObject that its callers use.
Partial Class CDatabaseObject

    ''' <summary>
    ''' Section number of the fittings and losses data in a connection line ("Fitting & Losses" in
    ''' GetDBListNames).
    ''' </summary>
    Friend Const DB_LOSSFIELD As Integer = dbFieldTypes.dbFieldCustomFittingLoss

End Class
