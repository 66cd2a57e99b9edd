' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum VisualReportFormEnum
    VISUAL_FORM_TIME_SERIES
    VISUAL_FORM_HYDRAULIC_OUTPUT
    VISUAL_FORM_RUNRECORD
End Enum
