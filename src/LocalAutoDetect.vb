Option Strict Off
Option Explicit On

''' <summary>Whether the root finders of SOLVMOD2 look for a sign change on their own (auto-detection).</summary>
Friend Enum LocalAutoDetect
    DETECTION_OFF = 0
    DETECTION_ON = 1
End Enum
