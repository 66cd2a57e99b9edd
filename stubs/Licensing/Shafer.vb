' Stands in for the eLicense library (the licensing vendor's NSL wrapper, AFTeLicense.dll) that
' elMod.vb and eLManager*.vb reach through the class Shafer (also spelled Ralvevex in the files).
' The library cannot be had here, so this stand-in always refuses: every call fails with
' ErrorCodes.NSL_LIBRARY_NOT_AVAILABLE, no licence, no feature, no expiry date, no token.
' Only the members the files call are here. The numbers of the enums are this stand-in's own.

Public Class Shafer

    ''' <summary>Result codes. FC_OK is success; this stand-in only ever answers NSL_LIBRARY_NOT_AVAILABLE.</summary>
    Public Enum ErrorCodes
        FC_OK = 0
        NSL_LIBRARY_NOT_AVAILABLE = -1
    End Enum

    ''' <summary>State of the product licence: positive values hold a licence, negative ones do not.</summary>
    Public Enum LicenseStatus
        PROD_UNDETERMINED = 0
        PROD_AUTHORIZED = 1
        PROD_INTRIAL = 2
        PROD_CONCURRENT = 3
        PROD_BTCOUNTER = 4
        LS_NO_LICENSE = -1
        PROD_EXPIRED = -3
        PROD_PRODEXPIRED = -4
        PROD_SUBSCRIPTION_EXPIRED = -5
        PROD_PRODINACTIVE = -6
        PROD_RETURNED_LICENSE = -7
        PROD_LICENSE_DOESNT_VERIFY = -8
        PROD_DATE_SET_BACK_TOO_FAR = -9
        PROD_COMPUTERIDALREADYACTIVE = -10
    End Enum

    ''' <summary>State of one feature; the files take 1 (FEATSTATUS_AUTH) as the only usable one.</summary>
    Public Enum FEATSTATUS
        FEATSTATUS_AUTH = 1
        FEATSTATUS_UNAUTH = 0
        FEATSTATUS_UNSET = -1
        FEATSTATUS_EXPIRED = -2
        FEATSTATUS_DENIED = -3
        FEATSTATUS_ERROR = -4
        FEATSTATUS_UNKNOWN = -5
    End Enum

    Public Enum PrivacyValues
        OFF = 0
    End Enum

    Private Const Refused As Integer = ErrorCodes.NSL_LIBRARY_NOT_AVAILABLE

    ''' <summary>The text for a result code.</summary>
    Public Shared Function GetErrorMessage(ErrorCode As Integer, ByRef ErrorMessage As String) As Integer
        Select Case ErrorCode
            Case ErrorCodes.FC_OK
                ErrorMessage = ""
            Case ErrorCodes.NSL_LIBRARY_NOT_AVAILABLE
                ErrorMessage = "The software licensing library is not available on this computer."
            Case Else
                ErrorMessage = "Software licensing error " & ErrorCode.ToString() & "."
        End Select
        Return ErrorCodes.FC_OK
    End Function

    Public Shared Function ToStringEnums(Status As LicenseStatus) As String
        Return Status.ToString()
    End Function

    Public Function init(CustomerID As Integer, ProductID As Integer, SecurityConstantX As UInt32, SecurityConstantY As UInt32, SecurityConstantZ As UInt32, UseLease As Boolean) As Integer
        Return Refused
    End Function

    Public Function GetLicense(LicenseCode As String, RegistrationData As String) As Integer
        Return Refused
    End Function

    Public Function GetLicenseStatus(ByRef Status As LicenseStatus) As Integer
        Status = LicenseStatus.LS_NO_LICENSE
        Return Refused
    End Function

    Public Function ReturnLicense(LicenseCode As String) As Integer
        Return Refused
    End Function

    Public Function GetActivationCert(LicenseCode As String, ByRef Certificate As String, RegistrationData As String) As Integer
        Certificate = ""
        Return Refused
    End Function

    Public Function ImportActivationCert(LicenseCode As String, Certificate As String) As Integer
        Return Refused
    End Function

    Public Function GetDeactivationCert(LicenseCode As String, ByRef Certificate As String) As Integer
        Certificate = ""
        Return Refused
    End Function

    Public Function GetAAFieldValue(FieldName As String, ByRef Value As String) As Integer
        Value = Nothing
        Return Refused
    End Function

    Public Function GetFeatureStatus(FeatureCode As String, ByRef Status As Integer) As Integer
        Status = FEATSTATUS.FEATSTATUS_UNAUTH
        Return Refused
    End Function

    Public Function CheckoutFloatingFeature(LicenseCode As String, FeatureCode As String, ByRef Status As Integer) As Integer
        Status = FEATSTATUS.FEATSTATUS_DENIED
        Return Refused
    End Function

    Public Function CheckinFloatingFeature(LicenseCode As String, FeatureCode As String) As Integer
        Return Refused
    End Function

    Public Function FeatureStart(LicenseCode As String, FeatureCode As String, ByRef TransactionID As UInt32) As Integer
        Return Refused
    End Function

    Public Function FeatureEnd(LicenseCode As String, FeatureCode As String, TransactionID As UInt32) As Integer
        Return Refused
    End Function

    Public Function Exception(LicenseCode As String, FeatureCode As String, ErrorText As String) As Integer
        Return Refused
    End Function

    Public Function GetSubscriptionExpiryDate(ByRef ExpiryDate As String) As Integer
        ExpiryDate = ""
        Return Refused
    End Function

    Public Function GetSubscriptionExpirySecs(ByRef Seconds As Integer) As Integer
        Seconds = 0
        Return Refused
    End Function

    Public Function GetTrialExpiryDate(ByRef ExpiryDate As String) As Integer
        ExpiryDate = ""
        Return Refused
    End Function

    Public Function GetTrialExpirySecs(ByRef Seconds As Integer) As Integer
        Seconds = 0
        Return Refused
    End Function

    Public Function ApplicationStart(UserName As String, Language As String, MajorVersion As String, MinorVersion As String, Edition As String, LicenseState As String) As Integer
        Return Refused
    End Function

    Public Function ApplicationEndNSL() As Integer
        Return Refused
    End Function

    Public Function NSLTestInternetConnection() As Integer
        Return Refused
    End Function

    Public Function NSLGetVMInfo(ByRef ComputerID As UInt32, ByRef VMInfo As String) As Integer
        VMInfo = Nothing
        Return Refused
    End Function

    Public Function NSAGetComputerID(ByRef ComputerID As String) As Integer
        ComputerID = ""
        Return Refused
    End Function

    Public Function SetPrivacy(Privacy As PrivacyValues) As Integer
        Return Refused
    End Function

    Public Shared Function NSAAppStart(UserName As Byte(), ApplicationName As Byte(), ByRef ApplicationID As UInt32) As Integer
        Return Refused
    End Function

    Public Shared Function NSASetPrivacy(Privacy As Short) As Integer
        Return Refused
    End Function

    Public Shared Function NSAGetPrivacy() As Integer
        Return Refused
    End Function

    Public Shared Function NSASysInfo(UserName As Byte(), Language As Byte(), Version As Byte(), Build As Byte(), Edition As Byte(), LicenseState As Byte(), ComputerID As Byte(), ByRef TransactionID As UInt32) As Integer
        Return Refused
    End Function

    Public Shared Function NSASendCache(UserName As Byte(), ByRef TransactionID As UInt32) As Integer
        Return Refused
    End Function

End Class
