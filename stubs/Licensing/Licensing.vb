' Stands in for the other licence back-ends the program links to and that cannot be had here: the
' CrypKey licence object CCrypkey (called from CrypKeycontrol.vb), the USB key module USBKeyMod
' (elMod.vb, CrypKeycontrol.vb), the HASP key's COM interface IHasp2 (the base of AKSHASP/IHasp3.vb)
' and the eLicense privacy dialog elPrivacy (eLManager.4.vb). They always refuse: no key is found,
' no module is licensed, no seat and no licence number are given. Only the members the files call.

''' <summary>The USB key module: the product numbers the licence checks are asked about.</summary>
Public Module USBKeyMod

    ' Product numbers as GlobalMod.appNumbers numbers the applications.
    Public Enum aftHASPProdNumEnum
        aftHASPProdNumFathom = 1
        aftHASPProdNumArrow = 6
        aftHASPProdNumImpulse = 9
        aftHASPProdNumMercury = 11
        aftHASPProdNumTitan = 16
        aftHASPProdNumXStream = 20
    End Enum

    ''' <summary>The product's name, from its number (aftHASPProdNumArrow gives "Arrow").</summary>
    Public Function GetNameFromApp(FeatureNum As aftHASPProdNumEnum) As String
        Return FeatureNum.ToString().Replace("aftHASPProdNum", "")
    End Function

End Module

''' <summary>The CrypKey licence object. SetModule and CheckModule always fail; Message says why.</summary>
Public Class CCrypkey
    Private mMessage As String = ""

    Public Function SetModule(CheckType As Integer, FeatureNum As USBKeyMod.aftHASPProdNumEnum, AppVersion As Single, LicensePath As String, ByRef ErrorCode As String, Optional NewKey As String = "") As Boolean
        Return Refuse(FeatureNum, ErrorCode)
    End Function

    Public Function CheckModule(CheckType As Integer, FeatureNum As USBKeyMod.aftHASPProdNumEnum, AppVersion As Single, LicensePath As String, ByRef ErrorCode As String, Optional Quiet As Boolean = False) As Boolean
        Return Refuse(FeatureNum, ErrorCode)
    End Function

    Public Function TimerCheck() As Boolean
        mMessage = "The CrypKey licensing library is not available on this computer."
        Return False
    End Function

    Public Sub EndCrypKey()
    End Sub

    Public ReadOnly Property Message As String
        Get
            Return mMessage
        End Get
    End Property

    ''' <summary>Network seats granted: none.</summary>
    Public ReadOnly Property Seats As Integer
        Get
            Return 0
        End Get
    End Property

    ''' <summary>Licence (serial) number: none.</summary>
    Public ReadOnly Property LicenseID As Long
        Get
            Return 0
        End Get
    End Property

    Private Function Refuse(FeatureNum As USBKeyMod.aftHASPProdNumEnum, ByRef ErrorCode As String) As Boolean
        ErrorCode = "No licence"
        mMessage = "The CrypKey licensing library is not available on this computer." & vbCrLf &
                   "No licence for " & USBKeyMod.GetNameFromApp(FeatureNum) & "."
        Return False
    End Function
End Class

''' <summary>The eLicense privacy statement dialog. The statement ships with the licensing library,
''' which is not here, so the dialog says so.</summary>
Public Class elPrivacy
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Text = "Privacy"
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        MinimizeBox = False
        MaximizeBox = False
        ClientSize = New Size(420, 120)
        Dim Info As New Label With {.Text = "The privacy statement of the software licensing library is not available: the library is not installed on this computer.",
                                    .Location = New Point(12, 12), .Size = New Size(396, 60)}
        Dim Ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(333, 84), .Size = New Size(75, 25)}
        Controls.Add(Info)
        Controls.Add(Ok)
        AcceptButton = Ok
    End Sub
End Class

Namespace Global.AKSHASP
    ''' <summary>The HASP key's COM interface that IHasp3 extends. The program calls none of its members,
    ''' and with no key there is no object behind it.</summary>
    Public Interface IHasp2
    End Interface
End Namespace

''' <summary>
''' Stand-in for the licence library's virtual-machine probe: it finds no virtual machine.
''' </summary>
Public Class VirtualMachine
    Public Function GetVMInfo() As String
        Return "NONE"
    End Function
End Class
