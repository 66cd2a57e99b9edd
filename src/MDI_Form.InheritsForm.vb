Imports MatLibArrow8V
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports DevExpress.Data
Imports DevExpress.XtraSpreadsheet
Imports System.Windows
Imports DevExpress.XtraSpreadsheet.API.Native.Implementation
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraSpreadsheet.Commands.DataValidation
Imports DevExpress.Spreadsheet

Partial Class MDI_Form
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region
End Class
