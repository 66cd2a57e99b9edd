' The window an annotation belongs to: its OwnerForm and the annotation form's ParentFormType are 1 for the
' workspace and 2 for the visual report (ANNOTATIONFORM.vb, GRAPHICS.VisualReport.vb, AnnotationManagerForm.vb).
Public Enum WinEnum
    WndVR = 2
End Enum
