' Decides whether the running application may use a numbered feature, using the oShafer licensing
' object, and keeps the resulting license state in module-level properties that the rest of the
' program reads. CheckELicense drives the flow: elLoadRegistrationInfo reads the license code from
' registration.txt, elCheckLicenseStatus initializes the library once and validates the license,
' elGetLicenseFromServer activates online when needed, and elInitializeFeatures fills the feature
' tables, versions and override entries. Feature use then goes through CheckoutFeature,
' CheckinFeature, FeatureStarted and FeatureError, and elEnd releases seats and closes the library
' session at shutdown. Almost every routine shares ShaferError, the two feature dictionaries and
' the el* flags. The order matters because feature codes, versions and overrides only mean
' something after the license type has been read.
Imports Nalpeiron.NSL
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Globalization
Imports System.Reflection
Imports System.Security


Module elMod

#Region "Nalpeiron Codes"

	''' <summary>
	''' One library instance shared by every call in this module, so its session state (init,
	''' application start, checkouts) persists across calls until elEnd ends it.
	''' </summary>
	Friend oShafer As New Shafer
	''' <summary>
	''' Status code from the most recent library call. Each call overwrites it, so it must be read
	''' straight after the call that set it. Zero is treated as success throughout this module.
	''' </summary>
	Friend ShaferError As Integer = 0

    ''' <summary>
    ''' Identifiers passed to oShafer.init in elCheckLicenseStatus. They are read nowhere else in
    ''' this module.
    ''' </summary>
    Private CustomerID As Integer = 0
	Private ProductID As Integer = 0
    Private SecurityConstantX As UInt32 = 0
    Private SecurityConstantY As UInt32 = 0
    Private SecurityConstantZ As UInt32 = 0


#End Region 'Nalpeiron Codes

#Region "Global: eLicense Parameters"

    ''' <summary>
    ''' Maps element name to trimmed inner text from the client XML built in elLoadRegistrationInfo.
    ''' It is cleared and refilled on each load, and its LicenseCode entry becomes elLicenseCode.
    ''' </summary>
    Friend Property elRegistrationInfo As New Dictionary(Of String, String)
    Friend Property elLicenseCode As String = ""
	''' <summary>
	''' Read by elEnd from the KeepCheckedOut key of the shared registration file, then possibly
	''' cleared by the user's answer. While True, network seats are left checked out at exit.
	''' </summary>
	Friend Property elNetowrkKeepCheckedOut As Boolean = False
	''' <summary>
	''' Set once a license status check succeeds inside CheckELicense. While True, later calls skip
	''' registration loading and activation and go straight to the feature check.
	''' </summary>
	Friend Property elInitializedForAFT As Boolean = False
	''' <summary>
	''' True for an authorized license and False for a concurrent one, as set by
	''' elCheckLicenseStatus; GetAFTFeatures can also force it True. It chooses the S or M prefix of
	''' feature codes, the checkout path and the shutdown path.
	''' </summary>
	Friend Property elLicenseStandalone As Boolean = False
	''' <summary>
	''' Days left as text with two decimals, or "-1" when the subscription has no expiry.
	''' CheckELicense converts it with CDbl, CSng and CInt, so it must always hold a parseable
	''' number.
	''' </summary>
	Friend Property elExpirationDays As String = "-1"
	''' <summary>
	''' Expiry date text from the library, or "Never" when the library returns Nothing.
	''' </summary>
	Friend Property elExpirationDate As String = "Never"
	''' <summary>
	''' Limits the expiry dialog to one showing per run. TimeWarning sets it and CheckELicense tests
	''' it before warning.
	''' </summary>
	Friend Property elExpirationDateWarned As Boolean = False
	''' <summary>
	''' Set when a second standalone instance is refused. elEnd then skips seat release, so the
	''' instance already running keeps its license.
	''' </summary>
	Friend Property elExitInCurrentState As Boolean = False
	Friend Property elLicenseActivated As Boolean = False
    ''' <summary>
    ''' Guards oShafer.init so the library is initialized at most once per process. elEnd only shuts
    ''' the library down when this is True.
    ''' </summary>
    Friend Property elDLLInitialized As Boolean = False
    Friend Property elValidRegistrationFile As Boolean = False
    ''' <summary>
    ''' Filled client XML that elGetLicenseFromServer sends with the license request. It stays empty
    ''' until elLoadRegistrationInfo accepts a key, and an empty value blocks activation.
    ''' </summary>
    Friend Property elRegistraionString As String = ""
    ''' <summary>
    ''' Result of the library's virtual machine probe. "NONE DETECTED" stands for a physical
    ''' machine, and a standalone license is refused unless the value is exactly that.
    ''' </summary>
    Friend Property elVirtualString As String = ""
    ''' <summary>
    ''' Upper-cased SessionName environment value, or "UNKNOWN" when it cannot be read. Standalone
    ''' licenses accept only CONSOLE or UNKNOWN.
    ''' </summary>
    Friend Property elSessionName As String = ""
    ''' <summary>
    ''' Set by a HISTORYUSERNAME entry in the feature field. It appends the user name to
    ''' LicenseCodeComputerUser.
    ''' </summary>
    Friend Property elCheckoutHistoryIncludeUserName As Boolean = False


#End Region 'Global: eLicense Parameters


#Region "Customer Facing Features"
    ''' <summary>
    ''' Every feature for the current license type, keyed by its S or M code. elGetFeatures rebuilds
    ''' it, and elGetVersions and GetAFTFeatures then fill its Version and DateOverride values.
    ''' </summary>
    Friend Property elFeatures As New Dictionary(Of String, Feature)
    ''' <summary>
    ''' Subset of features that belong to this application, chosen by product name. It holds
    ''' separate Feature objects, so only date overrides are copied into it, and elEnd releases only
    ''' these codes.
    ''' </summary>
    Friend Property elFeaturesCurrent As New Dictionary(Of String, Feature)

#End Region 'Customer Facing Features

#Region "Proxy"

    Friend Property elCacheDir As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Nalpeiron"
    ''' <summary>
    ''' Filled by elGetProxyInfo from the system proxy and the shared registration file, before the
    ''' library is initialized.
    ''' </summary>
    Friend Property elProxyIP As String = ""
    Friend Property elProxyPort As String = ""
    Friend Property elProxyUsername As String = ""
    Friend Property elProxyPassword As String = ""

#End Region 'Proxy

#Region "AFT Feature Override"

    ''' <summary>
    ''' Entries of the AFTFeatures library field, split on semicolons. It stays Nothing until
    ''' GetAFTFeatures runs, and SetAFTFeatures relies on that call having happened.
    ''' </summary>
    Friend Property AFTFeatures As List(Of String)

#End Region '"AFT Feature Override"

#Region "STRING DEFINITION"

    ''' <summary>
    ''' Fixed en-US culture with user overrides turned off, so ToUpperEL upper-cases the same way on
    ''' every machine. The registration path built from its output then does not vary with the
    ''' user's regional settings.
    ''' </summary>
    Private CultureInfoObj As New Globalization.CultureInfo("en-US", False)

    Friend ColorRed As Color = Color.PapayaWhip
    Friend ColorGreen As Color = Color.PaleGreen
    Friend ColorBlue As Color = Color.Aqua

    Friend CheckoutH As String = Convert.ToChar(10162)
    Friend CheckInH As String = Convert.ToChar(10162)

    Friend ReadOnly Property LicenseCodeComputerUser As String
        Get
            If elCheckoutHistoryIncludeUserName Then
                Return elLicenseCode & "\" & My.Computer.Name & "\" & My.Application.Info.AssemblyName(0) & My.Application.Info.Version.ToString & "\" & My.User.Name
            Else
                Return elLicenseCode & "\" & My.Computer.Name & "\" & My.Application.Info.AssemblyName(0) & My.Application.Info.Version.ToString & "\"
            End If

        End Get
    End Property

    ''' <summary>
    ''' The all-users data folder ends in company\product\version segments, and cutting at the last
    ''' occurrence of the company name before appending it again drops the deeper segments. For
    ''' example, C:\PROGRAMDATA\ACME\APP\1.0 becomes C:\PROGRAMDATA\ACME\REGISTRATION.TXT. If the
    ''' company name is absent, LastIndexOf gives -1, Substring throws, and the result is an empty
    ''' path.
    ''' </summary>
    Friend ReadOnly Property elGlobalRegFile As String
        Get
            Try
                Dim regfile As String = ToUpperEL(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData)
                regfile = regfile.Substring(0, regfile.LastIndexOf(ToUpperEL(My.Application.Info.CompanyName)))
                regfile &= ToUpperEL(My.Application.Info.CompanyName) & ToUpperEL("\registration.txt")
                Return regfile
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Upper-cases text with the fixed culture. Nothing or empty input gives "", and any exception
    ''' returns the input unchanged.
    ''' </summary>
    Friend Function ToUpperEL(str As String) As String
		Try
			If String.IsNullOrEmpty(str) Then
				Return ""
			End If
			Return str.ToUpper(CultureInfoObj)
		Catch ex As Exception
			Return str
		End Try
    End Function
#End Region 'STRING DEFINITION

#Region "FEATURES: Features and Versions"


    ''' <summary>
    ''' Rebuilds both feature tables from scratch, using S codes for a standalone license and M
    ''' codes otherwise. Every Version starts at -1 until elGetVersions runs. The function returns
    ''' elFeatures itself, so callers share the live table.
    ''' </summary>
    Friend Function elGetFeatures() As Dictionary(Of String, Feature)

        ' Both tables must be cleared first because Dictionary.Add throws on a repeated key, and
        ' this method runs again whenever GetAFTFeatures meets VIRTUALOK.
        elFeatures.Clear()
        elFeaturesCurrent.Clear()

        ' The numeric part of each code matches the feature enum value padded to two digits in
        ' CheckELicense. For example, enum value 6 looks up S06 or M06.
        If elLicenseStandalone Then
            elFeatures.Add("S06", New Feature("AFT Arrow", "S06", "Arrow", -1))
            elFeatures.Add("S61", New Feature("Arrow GSC", "S61", "ArrowGSC", -1))
            elFeatures.Add("S65", New Feature("Arrow APS", "S65", "ArrowAPS", -1))
            elFeatures.Add("S66", New Feature("Arrow ANS", "S66", "ArrowANS", -1))

            elFeatures.Add("S01", New Feature("AFT Fathom", "S01", "Fathom", -1))
            elFeatures.Add("S51", New Feature("Fathom GSC", "S51", "FathomGSC", -1))
            elFeatures.Add("S53", New Feature("Fathom SSL", "S53", "FathomSSL", -1))
            elFeatures.Add("S52", New Feature("Fathom XTS", "S52", "FathomXTS", -1))
            elFeatures.Add("S55", New Feature("Fathom APS", "S55", "FathomAPS", -1))
            elFeatures.Add("S56", New Feature("Fathom ANS", "S56", "FathomANS", -1))

            elFeatures.Add("S09", New Feature("AFT Impulse", "S09", "Impulse", -1))
            elFeatures.Add("S74", New Feature("Impulse PFA", "S74", "ImpulsePFA", -1))
            elFeatures.Add("S73", New Feature("Impulse SSL", "S73", "ImpulseSSL", -1))

            elFeatures.Add("S20", New Feature("AFT XStream", "S20", "XStream", -1))
            elFeatures.Add("S10", New Feature("Chempak Data", "S10", "Chempak", -1))
            elFeatures.Add("S08", New Feature("AFT Steam Calc", "S08", "SteamCalc", -1))
            elFeatures.Add("S12", New Feature("AFT Chempak Viewer", "S12", "ChempakViewer", -1))
            elFeatures.Add("S02", New Feature("AFT Fathom Student", "S02", "FathomStudent", -1))
        Else
            ' The network list mirrors the standalone one entry for entry, with only the prefix
            ' changed.
            elFeatures.Add("M06", New Feature("AFT Arrow", "M06", "Arrow", -1))
            elFeatures.Add("M61", New Feature("Arrow GSC", "M61", "ArrowGSC", -1))
            elFeatures.Add("M65", New Feature("Arrow APS", "M65", "ArrowAPS", -1))
            elFeatures.Add("M66", New Feature("Arrow ANS", "M66", "ArrowANS", -1))

            elFeatures.Add("M01", New Feature("AFT Fathom", "M01", "Fathom", -1))
            elFeatures.Add("M51", New Feature("Fathom GSC", "M51", "FathomGSC", -1))
            elFeatures.Add("M53", New Feature("Fathom SSL", "M53", "FathomSSL", -1))
            elFeatures.Add("M52", New Feature("Fathom XTS", "M52", "FathomXTS", -1))
            elFeatures.Add("M55", New Feature("Fathom APS", "M55", "FathomAPS", -1))
            elFeatures.Add("M56", New Feature("Fathom ANS", "M56", "FathomANS", -1))

            elFeatures.Add("M09", New Feature("AFT Impulse", "M09", "Impulse", -1))
            elFeatures.Add("M74", New Feature("Impulse PFA", "M74", "ImpulsePFA", -1))
            elFeatures.Add("M73", New Feature("Impulse SSL", "M73", "ImpulseSSL", -1))

            elFeatures.Add("M20", New Feature("AFT XStream", "M20", "XStream", -1))
            elFeatures.Add("M10", New Feature("Chempak Data", "M10", "Chempak", -1))
            elFeatures.Add("M08", New Feature("AFT Steam Calc", "M08", "SteamCalc", -1))
            elFeatures.Add("M12", New Feature("AFT Chempak Viewer", "M12", "ChempakViewer", -1))
            elFeatures.Add("M02", New Feature("AFT Fathom Student", "M02", "FathomStudent", -1))
        End If

        ' Each product-name test adds one group of features. A product name containing ELICENSE
        ' matches every group, so all features become current in that case.
        If elLicenseStandalone Then
            If My.Application.Info.ProductName.ToUpper.Contains("ARROW") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("S06", New Feature("AFT Arrow", "S06", "Arrow", -1))
                elFeaturesCurrent.Add("S61", New Feature("Arrow GSC", "S61", "ArrowGSC", -1))
                elFeaturesCurrent.Add("S65", New Feature("Arrow APS", "S65", "ArrowAPS", -1))
                elFeaturesCurrent.Add("S66", New Feature("Arrow ANS", "S66", "ArrowANS", -1))
            End If

            If My.Application.Info.ProductName.ToUpper.Contains("FATHOM") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                ' Within that group a name containing STUDENT picks code 02 instead of 01, and the
                ' other members of the group are added either way.
                If My.Application.Info.ProductName.ToUpper.Contains("STUDENT") Then
                    elFeaturesCurrent.Add("S02", New Feature("AFT Fathom Student", "S02", "FathomStudent", -1))
                Else
                    elFeaturesCurrent.Add("S01", New Feature("AFT Fathom", "S01", "Fathom", -1))
                End If
                elFeaturesCurrent.Add("S51", New Feature("Fathom GSC", "S51", "FathomGSC", -1))
                elFeaturesCurrent.Add("S53", New Feature("Fathom SSL", "S53", "FathomSSL", -1))
                elFeaturesCurrent.Add("S52", New Feature("Fathom XTS", "S52", "FathomXTS", -1))
                elFeaturesCurrent.Add("S55", New Feature("Fathom APS", "S55", "FathomAPS", -1))
                elFeaturesCurrent.Add("S56", New Feature("Fathom ANS", "S56", "FathomANS", -1))
            End If


            If My.Application.Info.ProductName.ToUpper.Contains("IMPULSE") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("S09", New Feature("AFT Impulse", "S09", "Impulse", -1))
                elFeaturesCurrent.Add("S74", New Feature("Impulse PFA", "S74", "ImpulsePFA", -1))
                elFeaturesCurrent.Add("S73", New Feature("Impulse SSL", "S73", "ImpulseSSL", -1))
            End If


            If My.Application.Info.ProductName.ToUpper.Contains("XSTREAM") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("S20", New Feature("AFT XStream", "S20", "XStream", -1))
            End If

            If My.Application.Info.ProductName.ToUpper.Contains("STEAM") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("S08", New Feature("AFT Steam Calc", "S08", "SteamCalc", -1))
            End If

            If My.Application.Info.ProductName.ToUpper.Contains("VIEWER") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("S12", New Feature("AFT Chempak Viewer", "S12", "ChempakViewer", -1))
            End If

            ' Code 10 is current for every product. CheckELicense also exempts it from the version
            ' and date test.
            elFeaturesCurrent.Add("S10", New Feature("Chempak Data", "S10", "Chempak", -1))


        Else

            ' Same selection rules as the standalone branch, applied to the M codes.
            If My.Application.Info.ProductName.ToUpper.Contains("ARROW") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("M06", New Feature("AFT Arrow", "M06", "Arrow", -1))
                elFeaturesCurrent.Add("M61", New Feature("Arrow GSC", "M61", "ArrowGSC", -1))
                elFeaturesCurrent.Add("M65", New Feature("Arrow APS", "M65", "ArrowAPS", -1))
                elFeaturesCurrent.Add("M66", New Feature("Arrow ANS", "M66", "ArrowANS", -1))
            End If

            If My.Application.Info.ProductName.ToUpper.Contains("FATHOM") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                If My.Application.Info.ProductName.ToUpper.Contains("STUDENT") Then
                    elFeaturesCurrent.Add("M02", New Feature("AFT Fathom Student", "M02", "FathomStudent", -1))
                Else
                    elFeaturesCurrent.Add("M01", New Feature("AFT Fathom", "M01", "Fathom", -1))
                End If
                elFeaturesCurrent.Add("M51", New Feature("Fathom GSC", "M51", "FathomGSC", -1))
                elFeaturesCurrent.Add("M53", New Feature("Fathom SSL", "M53", "FathomSSL", -1))
                elFeaturesCurrent.Add("M52", New Feature("Fathom XTS", "M52", "FathomXTS", -1))
                elFeaturesCurrent.Add("M55", New Feature("Fathom APS", "M55", "FathomAPS", -1))
                elFeaturesCurrent.Add("M56", New Feature("Fathom ANS", "M56", "FathomANS", -1))
            End If

            If My.Application.Info.ProductName.ToUpper.Contains("IMPULSE") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("M09", New Feature("AFT Impulse", "M09", "Impulse", -1))
                elFeaturesCurrent.Add("M74", New Feature("Impulse PFA", "M74", "ImpulsePFA", -1))
                elFeaturesCurrent.Add("M73", New Feature("Impulse SSL", "M73", "ImpulseSSL", -1))
            End If

            If My.Application.Info.ProductName.ToUpper.Contains("XSTREAM") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("M20", New Feature("AFT XStream", "M20", "XStream", -1))
            End If

            If My.Application.Info.ProductName.ToUpper.Contains("STEAM") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("M08", New Feature("AFT Steam Calc", "M08", "SteamCalc", -1))
            End If

            If My.Application.Info.ProductName.ToUpper.Contains("VIEWER") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("M12", New Feature("AFT Chempak Viewer", "M12", "ChempakViewer", -1))
            End If

            elFeaturesCurrent.Add("M10", New Feature("Chempak Data", "M10", "Chempak", -1))

        End If

        Return elFeatures

    End Function

    ''' <summary>
    ''' For each feature, reads the library field named by AAVersion and stores it as Version. Val
    ''' turns missing or non-numeric text into 0, which fails the version test in CheckELicense.
    ''' ShaferError keeps only the last feature's result. This must run after elGetFeatures because
    ''' it walks elFeatures.
    ''' </summary>
    Public Sub elGetVersions()

        Dim sVal As String = ""

        For Each key As String In elFeatures.Keys
            ShaferError = oShafer.GetAAFieldValue(elFeatures(key).AAVersion, sVal)
            elFeatures(key).Version = Val(sVal)
        Next


    End Sub

    ''' <summary>
    ''' Reads the AFTFeatures field, splits it on semicolons into AFTFeatures, and acts on three
    ''' kinds of entry: name#date sets DateOverride on the matching feature, VIRTUALOK forces
    ''' standalone on a machine treated as physical, and HISTORYUSERNAME adds the user name to the
    ''' identity string. It returns the raw field text, "(none)" when the field is Nothing, or the
    ''' exception message.
    ''' </summary>
    Public Function GetAFTFeatures() As String

        Dim sVal As String = ""
        ' Recreated on every call so entries from an earlier initialization never pile up.
        AFTFeatures = New List(Of String)

        Try
            ShaferError = oShafer.GetAAFieldValue("AFTFeatures", sVal)

            If sVal Is Nothing Then
                sVal = "(none)"
            Else
                AFTFeatures.AddRange(sVal.Split(";"c))
            End If

            For Each sFeature As String In AFTFeatures
                ' Entries are matched on AAVersion, the field name, not on the S or M code, so one
                ' entry serves whichever prefix is active. Entries whose second part fails IsDate
                ' are ignored, as are any parts after the second #.
                If sFeature.Contains("#") Then
                    Dim sParts() As String = sFeature.Split("#"c)
                    For Each key As String In elFeatures.Keys
                        If elFeatures(key).AAVersion = sParts(0).Trim AndAlso IsDate(sParts(1)) Then
                            elFeatures(key).DateOverride = CDate(sParts(1))
                            Try
                                ' The key may be missing from the current-application table, so a
                                ' failed lookup there is swallowed.
                                elFeaturesCurrent(key).DateOverride = CDate(sParts(1))
                            Catch ex As Exception
                            End Try
                        End If
                    Next
                ElseIf sFeature.ToUpper.Trim = "VIRTUALOK" Then
                    ' The feature tables are rebuilt with S codes and versions are read again, so
                    ' date overrides applied by earlier entries in the same field are lost. Their
                    ' position relative to VIRTUALOK therefore matters. Setting NONE DETECTED lets
                    ' the virtual machine test in elCheckLicenseStatus pass.
                    elVirtualString = "NONE DETECTED"
                    elLicenseStandalone = True
                    elGetFeatures()
                    elGetVersions()
                ElseIf sFeature.ToUpper.Trim = "HISTORYUSERNAME" Then
                    ' This only affects identity strings built after this point, such as those
                    ' sent by FeatureStarted.
                    elCheckoutHistoryIncludeUserName = True
                End If
            Next

        Catch ex As Exception
            Return ex.Message
        End Try

        Return sVal

    End Function

    ''' <summary>
    ''' Formats AFTFeatures for the log as upper-cased entries joined by ", ", skipping B-C,
    ''' followed by a line with the virtual machine text. For example, entries a;b-c;x give "  AFT
    ''' Features: A, X". If GetAFTFeatures has not run, the loop over Nothing throws and the
    ''' exception message is appended instead.
    ''' </summary>
    Public Function SetAFTFeatures() As String

        Dim sFeatures As String = "  AFT Features: "

        Try
            For Each sFeature As String In AFTFeatures
                Select Case CommonStrings.ToUpperAFT(sFeature)
                    Case "B-C"
                    Case Else
                        sFeatures &= CommonStrings.ToUpperAFT(sFeature) & ", "
                End Select
            Next

            ' Strips the trailing ", " left by the last entry added in the loop.
            If sFeatures.Trim <> "" And sFeatures.Length >= 2 Then
                sFeatures = sFeatures.Substring(0, sFeatures.Length - 2)
            End If

            sFeatures &= vbCrLf & "  Virtual Machine: " & elVirtualString

        Catch ex As Exception
            sFeatures &= ex.Message
        End Try

        Return sFeatures

    End Function

    ''' <summary>
    ''' Returns True when feature FeatureNum may be used, and writes a readable trace to
    ''' ReturnMessage. The first call in a run loads the registration, validates the license,
    ''' refreshes or activates it online, and sets elInitializedForAFT. Every call then checks out
    ''' the feature, checks its version and date override, enforces single-instance use for
    ''' standalone licenses, and may show an expiry warning. CheckType 2 only probes availability
    ''' and returns the seat at once; the parameter ErrorCode is never assigned here.
    ''' </summary>
    Friend Function CheckELicense(CheckType As Integer, FeatureNum As USBKeyMod.aftHASPProdNumEnum, ByRef ReturnMessage As String, ByRef ErrorCode As String) As Boolean

        Dim eLicenseStatus As Shafer.LicenseStatus
        Dim Result As Boolean

        Try
            Dim errmsg As String = ""

            ' Non-executable mode, any demo type, or the viewer build skip licensing entirely and
            ' report success, leaving ReturnMessage untouched.
            If Not GlobalMod.EXE_Mode Or GlobalMod.DemoType > 0 Or GlobalMod.ViewerVersion Then Return True

            ReturnMessage = ""
            ReturnMessage &= AppendMessage("Section Written: " & Now)
            ReturnMessage &= AppendMessage("===== eLicense SetModule =====")
            ReturnMessage &= AppendMessage("  App Version = " & GlobalMod.AppVersion)
            ReturnMessage &= AppendMessage("  App Folder  = " & My.Application.Info.DirectoryPath)
            ReturnMessage &= AppendMessage("  FeatureNum  = " & CInt(FeatureNum))
            ReturnMessage &= AppendMessage("  Software License Initialized = " & elInitializedForAFT.ToString)

            ' Registration loading and activation run only until the first success. After that,
            ' every call starts directly at the feature check below.
            If Not elInitializedForAFT Then

                ReturnMessage &= AppendMessage("  Checking Software License...")

                If elLoadRegistrationInfo(errmsg) Then

                    ReturnMessage &= AppendMessage("  Loading Registration Info...OK")

                    Try
                        ' A usable local license is still refreshed from the server when it is
                        ' standalone, or when it is a network license and no feature reports a
                        ' checked-out seat, so a network seat already in use is not disturbed. A
                        ' failed refresh only logs and keeps the existing license.
                        If elCheckLicenseStatus(eLicenseStatus, errmsg) Then
                            ReturnMessage &= AppendMessage("  Checking Software License OK: " & eLicenseStatus.ToString)
                            Result = True
                            elInitializedForAFT = True
                            ReturnMessage &= AppendMessage("  Software License Initialized = " & elInitializedForAFT.ToString)
                            ReturnMessage &= AppendMessage("  License type: " & If(elLicenseStandalone, "Standalone", "Network"))
                            ReturnMessage &= AppendMessage("  Expires: " & If(elExpirationDate = "Never", "Never", elExpirationDate))
                            ReturnMessage &= AppendMessage("  Expires: " & If(CDbl(elExpirationDays) = -1, "Never", elExpirationDays) & " days")
                            ReturnMessage &= AppendMessage(SetAFTFeatures())

                            ' And binds tighter than Or, so this reads as: standalone Or (network
                            ' And nothing checked out).
                            If elLicenseStandalone Or Not elLicenseStandalone And Not IsAnyFeatueCheckedOut() Then
                                If elGetLicenseFromServer(errmsg) Then
                                    ReturnMessage &= AppendMessage("  Re-Activate License: " & errmsg)
                                    If elCheckLicenseStatus(eLicenseStatus, errmsg) Then
                                        ReturnMessage &= AppendMessage("  Re-Activate License OK: " & eLicenseStatus.ToString)
                                        ReturnMessage &= AppendMessage("  Software License Initialized: " & elInitializedForAFT.ToString)
                                        ReturnMessage &= AppendMessage("  License type: " & If(elLicenseStandalone, "Standalone", "Network"))
                                        ReturnMessage &= AppendMessage("  Expires: " & If(CDbl(elExpirationDays) = -1, "Never", elExpirationDays & " Days"))
                                    Else
                                        ReturnMessage &= AppendMessage("  Re-Activate License error: " & errmsg)
                                        ReturnMessage &= AppendMessage("  Using Existing License")
                                    End If
                                Else
                                    ReturnMessage &= AppendMessage("  Re-Activate License Error: " & errmsg)
                                    ReturnMessage &= AppendMessage("  Using Existing License")
                                End If
                            End If

                        Else
                            ' No usable local license was found, so the code activates online and
                            ' then checks the status again. A second failure shows the library's
                            ' message in a dialog.
                            ReturnMessage &= AppendMessage("  Trying to Activate License: " & errmsg)

                            If elGetLicenseFromServer(errmsg) Then
                                ReturnMessage &= AppendMessage("  Activate License: " & errmsg)
                                If elCheckLicenseStatus(eLicenseStatus, errmsg) Then
                                    ReturnMessage &= AppendMessage("  Checking Software License OK: " & eLicenseStatus.ToString)
                                    Result = True
                                    elInitializedForAFT = True
                                    ReturnMessage &= AppendMessage("  Software License Initialized: " & elInitializedForAFT.ToString)
                                    ReturnMessage &= AppendMessage("  License type: " & If(elLicenseStandalone, "Standalone", "Network"))
                                    ReturnMessage &= AppendMessage("  Expires: " & If(CDbl(elExpirationDays) = -1, "Never", elExpirationDays & " Days"))
                                    ReturnMessage &= AppendMessage(SetAFTFeatures())
                                Else
                                    ReturnMessage &= AppendMessage("  Checking Software License: " & errmsg)
                                    COMMON.ShowMessage(errmsg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                                    Result = False
                                End If
                            Else
                                ReturnMessage &= AppendMessage("  Activate License Error: " & errmsg)
                                Result = False
                            End If
                        End If

                    Catch ex As Exception
                        ReturnMessage &= AppendMessage("  Checking Software License Failed: " & ex.Message)
                        Result = False
                    End Try

                Else
                    ReturnMessage &= AppendMessage("  " & errmsg)
                    Result = False
                End If

            End If

            ' Runs on every call once initialization has succeeded, either in this call or in an
            ' earlier one.
            If elInitializedForAFT Then

                ' Records that a license was accepted at some point, independently of whether this
                ' particular feature passes.
                elLicenseActivated = True
                ReturnMessage &= AppendMessage("  Checking Software Feature")

                Try
                    ' Builds the feature code from the enum value. For example, value 1 gives M01
                    ' on a network license or S01 on a standalone one; values with more than two
                    ' digits keep all their digits.
                    Dim sFeatureNum As String = "M" & CInt(FeatureNum).ToString.PadLeft(2, "0"c)
                    If elLicenseStandalone Then
                        sFeatureNum = "S" & CInt(FeatureNum).ToString.PadLeft(2, "0"c)
                    End If

                    ' An unknown code is refused before CheckoutFeature is called, because
                    ' CheckoutFeature indexes elFeatures without checking the key.
                    If elFeatures.ContainsKey(sFeatureNum) Then

                        If CheckoutFeature(sFeatureNum, errmsg) Then

                            ' CheckType 2 only tests availability, so the seat is returned at once
                            ' and the return value is ignored. Any other type starts usage
                            ' tracking.
                            If CheckType = 2 Then
                                CheckinFeature(sFeatureNum, errmsg)
                            Else
                                FeatureStarted(sFeatureNum)
                            End If

                            ' Precedence makes this (version high enough And override date not
                            ' passed) Or code 10. With no override, DateOverride is Date.MaxValue
                            ' and never blocks. For example, an application version of 9 passes
                            ' with a licensed version of 10 and fails with 8.
                            If elFeatures(sFeatureNum).Version >= COMMON.GetAppVersion("") And elFeatures(sFeatureNum).DateOverride >= Now Or sFeatureNum = "S10" Or sFeatureNum = "M10" Then

                                ReturnMessage &= AppendMessage("  Checking Software Feature OK")

                                ' Only real starts, with CheckType below 2, apply the
                                ' single-instance rule, and only for the main application features
                                ' listed below.
                                If CheckType < 2 Then
                                    ReturnMessage &= AppendMessage("  Checking Standalone Multiple Instance")

                                    If FeatureNum = USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumArrow Or FeatureNum = USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumFathom Or FeatureNum = USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumImpulse Or FeatureNum = USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumXStream Or FeatureNum = USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumMercury Or FeatureNum = USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumTitan Then
                                        ' A count above one means another copy is already running.
                                        ' A standalone license refuses and sets
                                        ' elExitInCurrentState so elEnd leaves the license alone,
                                        ' while a network license allows the extra copy.
                                        If COMMON.IsPrevAppRunningCount() > 1 Then
                                            If elLicenseStandalone Then
                                                ReturnMessage &= AppendMessage("  Another instance of " & GlobalMod.AFTAppName & " is running. Only one can be run with an eLicense.")
                                                elExitInCurrentState = True
                                                Result = False
                                            Else
                                                ReturnMessage &= AppendMessage("  Another instance of " & GlobalMod.AFTAppName & " is running. Allowed for Network.")
                                                Result = True
                                            End If
                                        Else
                                            ReturnMessage &= AppendMessage("  Checking Standalone Multiple Instance: OK")
                                            Result = True
                                        End If
                                    Else
                                        Result = True
                                    End If
                                Else
                                    Result = True
                                End If

                                ' The warning is shown at most once per run: first when the
                                ' subscription has strictly between 0 and 30 days left, otherwise
                                ' when the feature's date override is 0 to 29 days away. The value
                                ' -1 for a non-expiring subscription fails the first test, and
                                ' Date.MaxValue fails the second. CInt rounds to even, so "12.50"
                                ' is shown as 12 days.
                                If 0 < CSng(elExpirationDays) And CSng(elExpirationDays) < 30 And Not elExpirationDateWarned Then
                                    ReturnMessage &= AppendMessage("  Expiration warning displayed")
                                    TimeWarning(FeatureNum, CInt(elExpirationDays))
                                ElseIf 0 <= DateDiff(DateInterval.Day, Now, elFeatures(sFeatureNum).DateOverride) And DateDiff(DateInterval.Day, Now, elFeatures(sFeatureNum).DateOverride) < 30 And Not elExpirationDateWarned Then
                                    ReturnMessage &= AppendMessage("  Expiration warning displayed")
                                    TimeWarning(FeatureNum, CInt(DateDiff(DateInterval.Day, Now, elFeatures(sFeatureNum).DateOverride)))
                                End If

                            Else
                                ' The failure text includes both version numbers and the override
                                ' date, so the log shows which of the two conditions failed.
                                ReturnMessage &= AppendMessage("  Checking Software Feature Failed: Wrong version number or expiry date override: " & vbCrLf & "    App Version: " & COMMON.GetAppVersion("") & " License Version: " & elFeatures(sFeatureNum).Version & vbCrLf & "    Override Date: " & elFeatures(sFeatureNum).DateOverride.ToShortDateString)
                                Result = False
                            End If

                        Else
                            ' The library message is title-cased for the log, and the failure is
                            ' also reported through FeatureError, which drops an immediate repeat.
                            ReturnMessage &= AppendMessage("  Checkout Software Feature Failed: " & StrConv(errmsg, VbStrConv.ProperCase))
                            FeatureError(sFeatureNum, errmsg)
                            Result = False
                        End If

                    Else
                        ReturnMessage &= AppendMessage("  Checking Software Feature Failed: Feature Not Available")
                        FeatureError(sFeatureNum, "Feature Not Available")
                        Result = False
                    End If

                Catch ex As Exception
                    ReturnMessage &= AppendMessage(" Checking Software Feature Failed: " & ex.Message)
                    Result = False
                End Try

            End If

            ' Result keeps its default of False when initialization failed in this call, since the
            ' feature block only runs once elInitializedForAFT is True.
            Return Result

        Catch ex As Exception
            ReturnMessage &= AppendMessage(" Checking Software Feature Failed: " & ex.Message)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Starts usage tracking only when the feature has no transaction id yet, so repeated checks in
    ''' one run do not open a second transaction. elEnd ends tracking only for features whose TXNID
    ''' is above zero. Every exception, including one from an unknown key, is swallowed.
    ''' </summary>
    Public Sub FeatureStarted(sFeatureNum As String)

        Try
            If elFeatures(sFeatureNum).TXNID = 0 Then

                oShafer.FeatureStart(LicenseCodeComputerUser, sFeatureNum, elFeatures(sFeatureNum).TXNID)

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Ends tracking with the stored TXNID. The id is not reset here, and exceptions are swallowed.
    ''' </summary>
    Public Sub FeatureEnded(sFeatureNum As String)

        Try

            oShafer.FeatureEnd(LicenseCodeComputerUser, sFeatureNum, elFeatures(sFeatureNum).TXNID)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Last error message and feature code sent by FeatureError, used to suppress an immediate
    ''' repeat.
    ''' </summary>
    Dim LastFeatureError As String = ""
    Dim LastFeatureErrorNum As String = ""
    ''' <summary>
    ''' Sends an exception record for a feature only when both the message and the code differ from
    ''' the previous call. The remembered pair is updated on every call, whether or not a record was
    ''' sent.
    ''' </summary>
    Public Sub FeatureError(sFeatureNum As String, sError As String)

        Try
            If LastFeatureError <> sError And LastFeatureErrorNum <> sFeatureNum Then
                oShafer.Exception(LicenseCodeComputerUser, sFeatureNum, sError)
            End If

            LastFeatureError = sError
            LastFeatureErrorNum = sFeatureNum

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Asks the library for each feature's checkout count across all of elFeatures and returns True
    ''' at the first positive count. The status code ST is not examined, and Count is one variable
    ''' shared by all iterations.
    ''' </summary>
    Public Function IsAnyFeatueCheckedOut() As Boolean

        Dim Count As Integer
        For Each oFeature As Feature In elFeatures.Values

            Dim ST As Integer = oShafer.GetFeatureStatus(oFeature.Code, Count)

            If Count > 0 Then
                Return True
            End If

        Next
        Return False
    End Function

    ''' <summary>
    ''' Same test as IsAnyFeatueCheckedOut, limited to the features of this application.
    ''' </summary>
    Public Function IsCurrentAppFeatueCheckedOut() As Boolean

        Dim Count As Integer
        For Each oFeature As Feature In elFeaturesCurrent.Values

            Dim ST As Integer = oShafer.GetFeatureStatus(oFeature.Code, Count)

            If Count > 0 Then
                Return True
            End If

        Next
        Return False
    End Function

    ''' <summary>
    ''' A standalone license only queries the feature's status, since no seat has to be taken; a
    ''' network license checks out a floating seat with the license code. In both cases a non-zero
    ''' call result or a status other than 1 fails. The error text then has NSL replaced by a space
    ''' and gets the feature name and code appended, for example "... Name (M06)". The caller must
    ''' make sure ModuleNumber is a key of elFeatures.
    ''' </summary>
    Public Function CheckoutFeature(ModuleNumber As String, ByRef errmsg As String) As Boolean

        Dim Status As Integer
        Dim ST As Integer
        Dim SErrorCode As Shafer.ErrorCodes

        If elLicenseStandalone Then

            ST = oShafer.GetFeatureStatus(ModuleNumber, Status)

            If ST <> 0 Then
                SErrorCode = ShaferError
                ST = Shafer.GetErrorMessage(ST, errmsg)

                errmsg = errmsg.Replace("NSL", " ") & "  " & elFeatures(ModuleNumber).Name & " (" & ModuleNumber & ")"

                Return False

            End If

            If Status <> 1 Then

                errmsg = elGetFeatureStatus(Status)
                errmsg = errmsg.Replace("NSL", " ") & "  " & elFeatures(ModuleNumber).Name & " (" & ModuleNumber & ")"

                Return False
            Else
                errmsg = ""
                Return True
            End If

        Else

            ST = oShafer.CheckoutFloatingFeature(elLicenseCode, ModuleNumber, Status)

            If ST <> 0 Then
                SErrorCode = ShaferError
                ST = Shafer.GetErrorMessage(ST, errmsg)
                errmsg = errmsg.Replace("NSL", " ") & "  " & elFeatures(ModuleNumber).Name & " (" & ModuleNumber & ")"
                Return False
            End If

            If Status <> 1 Then

                errmsg = elGetFeatureStatus(Status)
                errmsg = errmsg.Replace("NSL", " ") & "  " & elFeatures(ModuleNumber).Name & " (" & ModuleNumber & ")"

                Return False
            Else
                errmsg = ""
                Return True
            End If

        End If

    End Function

    ''' <summary>
    ''' Returns the feature's floating seat to the server, and a non-zero library result gives
    ''' False. CheckELicense calls it for CheckType 2 and ignores both the result and the message.
    ''' </summary>
    Public Function CheckinFeature(ModuleNumber As String, errmsg As String) As Boolean

        Dim Status As Integer
        Dim ST As Integer
        Dim SErrorCode As Shafer.ErrorCodes

        ST = oShafer.CheckinFloatingFeature(elLicenseCode, ModuleNumber)
        If ST <> 0 Then
            SErrorCode = ShaferError
            Dim Mod_ShaferErrMsg As String = ""
            ST = Shafer.GetErrorMessage(ST, errmsg)
            Return False
        End If

        If Status <> 1 Then

            errmsg = elGetFeatureStatus(Status)
            Return False
        Else
            errmsg = ""
            Return True
        End If

    End Function

    ''' <summary>
    ''' Shows the expiry dialog with the days remaining, the expiration date and today's date, then
    ''' sets elExpirationDateWarned. Rounding an Integer leaves it unchanged, so 12 gives "You have
    ''' 12 days", 1 gives the singular form, and 0 or any negative value gives "no days".
    ''' </summary>
    Public Sub TimeWarning(FeatureNum As USBKeyMod.aftHASPProdNumEnum, ExpirationDays As Integer)
        Dim ExpirationDaysRounded As Single = Math.Round(CDbl(ExpirationDays), 1, MidpointRounding.ToEven)

        Dim Message As String = ""

        If ExpirationDaysRounded > 1 Then
            Message = "You have " & ToSTR(ExpirationDaysRounded) & " days"
        ElseIf ExpirationDaysRounded = 1 Then
            Message = "You have 1 day"
        ElseIf ExpirationDaysRounded < 1 Then
            Message = "You have no days"
        ElseIf ExpirationDaysRounded < 0 Then
        End If

        Message = Message & " remaining"

        Message = Message & " before the Software License used by " & USBKeyMod.GetNameFromApp(FeatureNum) & " expires. " & vbCrLf & vbCrLf

        Message = Message & "Contact BrimeRia or your local representative to obtain a permanent license."
        Message = Message & vbCrLf & vbCrLf & "Expiration date: " & elExpirationDate & vbCrLf
        Message = Message & "Today's date: " & Format(Now(), "MM-dd-yyyy") & vbCrLf
        Message = Message & "Days left: " & ExpirationDays & vbCrLf & vbCrLf

        COMMON.ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

        elExpirationDateWarned = True

    End Sub

#End Region 'FEATURES: Features and Versions

#Region "STRING DEFINITION"


    ''' <summary>
    ''' Returns the text with CRLF appended, ready to be added to ReturnMessage. When DebugTokens is
    ''' on, it also appends the line to Token.dbg. File errors are caught, so logging cannot abort a
    ''' license check.
    ''' </summary>
    Public Function AppendMessage(msg As String) As String
        Try


            If DebugTokens Then
                Dim AppMessageFile As Integer = FreeFile()
                FileOpen(AppMessageFile, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
                PrintLine(AppMessageFile, msg)
                FileClose(AppMessageFile)

            End If

            Return msg & vbCrLf
        Catch ex As Exception
        End Try

        Return msg & vbCrLf
    End Function

#End Region 'STRING DEFINITION

#Region "Cleaning Up"
    ''' <summary>
    ''' Turns a feature status into the short text used in checkout error messages. Unlisted values
    ''' give "Unknown".
    ''' </summary>
    Friend Function elGetFeatureStatus(fs As Shafer.FEATSTATUS) As String
        Select Case fs
            Case Shafer.FEATSTATUS.FEATSTATUS_AUTH
                Return "Authorized"
            Case Shafer.FEATSTATUS.FEATSTATUS_DENIED
                Return "No Seats Available"
            Case Shafer.FEATSTATUS.FEATSTATUS_ERROR
                Return "Unknown Error"
            Case Shafer.FEATSTATUS.FEATSTATUS_EXPIRED
                Return "Not Available"
            Case Shafer.FEATSTATUS.FEATSTATUS_UNAUTH
                Return "Not Authorized"
            Case Shafer.FEATSTATUS.FEATSTATUS_UNKNOWN
                Return "Unknown"
            Case Shafer.FEATSTATUS.FEATSTATUS_UNSET
                Return "Not Set"
            Case Else
                Return "Unknown"
        End Select

    End Function

    ''' <summary>
    ''' Shutdown path, which does nothing unless the library was initialized. Seat release runs only
    ''' when this is the last running instance and the start was not refused. A standalone license
    ''' ends tracking for the current features. A network license checks each current seat back in
    ''' unless the user keeps it, and returns the whole license once no feature anywhere is checked
    ''' out. The library session is ended in every initialized case.
    ''' </summary>
    Friend Sub elEnd()

        If elDLLInitialized Then

            If COMMON.IsPrevAppRunningCount() <= 1 Then

                Dim keepcheckedout As New Text.StringBuilder
                ' Reads KeepCheckedOut from the Network section of the shared registration file,
                ' and only the text TRUE, in any letter case, counts.
                COMMON.GetPrivateProfileString("Network", "KeepCheckedOut", "", keepcheckedout, keepcheckedout.Capacity, elGlobalRegFile)
                If keepcheckedout.ToString.ToUpper = "TRUE" Then
                    elNetowrkKeepCheckedOut = True
                Else
                    elNetowrkKeepCheckedOut = False
                End If

                If Not elExitInCurrentState Then ' Check Propoerty

                    Dim GotError As String
                    If elNetowrkKeepCheckedOut Then
                        GotError = "You have selected on the Tools menu to keep your network eLicense checked out (which will make the seat unavailable to others)." & vbCrLf & vbCrLf &
                        "Do you want to continue and keep your eLicense checked out? " & vbCrLf & vbCrLf &
                        "Select ‘Yes’ to keep your eLicense checked out." & vbCrLf &
                        "Select ‘No’ to return the eLicense." & vbCrLf

                        ' The default button is No, so pressing Enter releases the seat. Any
                        ' answer other than Yes clears the flag for this exit only.
                        If COMMON.ShowMessage(GotError, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button2, Nothing) <> DialogResult.Yes Then elNetowrkKeepCheckedOut = False
                    End If

                    If elInitializedForAFT Then

                        If elLicenseStandalone Then

                            ' Standalone seats are not counted, so only the usage tracking opened
                            ' by FeatureStarted is closed.
                            For Each KeyName As String In elFeaturesCurrent.Keys
                                If elFeatures(KeyName).TXNID > 0 Then
                                    FeatureEnded(KeyName)
                                End If
                            Next
                        Else

                            If Not elNetowrkKeepCheckedOut Then

                                ' Each checkin is wrapped on its own, so one failing feature does
                                ' not stop the others from being returned.
                                For Each KeyName As String In elFeaturesCurrent.Keys
                                    Try
                                        oShafer.CheckinFloatingFeature(elLicenseCode, KeyName)
                                        If elFeatures(KeyName).TXNID > 0 Then
                                            FeatureEnded(KeyName)
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Next

                                ' The license is returned only when no feature of any application
                                ' still holds a seat, so another program running on the same
                                ' license keeps working.
                                If Not IsAnyFeatueCheckedOut() Then

                                    ShaferError = oShafer.ReturnLicense(elLicenseCode)
                                    ' Zero and -1079 are both treated as non-errors by this check.
                                    If ShaferError <> 0 And ShaferError <> -1079 Then
                                        Dim Mod_SErrorCode As Shafer.ErrorCodes = ShaferError
                                        Dim Mod_ShaferErrMsg As String = ""
                                        Shafer.GetErrorMessage(Mod_SErrorCode, Mod_ShaferErrMsg)
                                    End If

                                End If

                            End If

                        End If

                    End If

                End If

            End If
            ' Runs whenever the library was initialized, even when other instances are still
            ' running, so each process closes its own session.
            ShaferError = oShafer.ApplicationEndNSL
            If ShaferError <> 0 And ShaferError <> -1079 Then
                Dim Mod_SErrorCode As Shafer.ErrorCodes = ShaferError
                Dim Mod_ShaferErrMsg As String = ""
                Shafer.GetErrorMessage(Mod_SErrorCode, Mod_ShaferErrMsg)
            End If


        End If

    End Sub

#End Region 'Cleaning Up

#Region "Activation"
    ''' <summary>
    ''' Online activation. It reloads the registration, tests connectivity through the library,
    ''' requests the license with the license code and client XML, and reads the status back. On
    ''' success errmsg holds the status name, which CheckELicense logs. On failure errmsg holds the
    ''' library's message or a fixed text. It does not set elLicenseStandalone, so CheckELicense
    ''' calls elCheckLicenseStatus afterwards.
    ''' </summary>
    Friend Function elGetLicenseFromServer(ByRef errmsg As String) As Boolean

        ' Reloading makes sure elLicenseCode and elRegistraionString reflect the current
        ' registration file before the request is sent.
        If Not elLoadRegistrationInfo(errmsg) Then Return False

        Dim isvalid As Integer = 0
        ShaferError = oShafer.NSLTestInternetConnection
        If ShaferError <> 0 Then
            errmsg = "No internet connection available"
            Return False
        End If

        If Not String.IsNullOrEmpty(elRegistraionString) Then
            ShaferError = oShafer.GetLicense(elLicenseCode, elRegistraionString)
        Else
            errmsg = "Missing Registration Information"
            Return False
        End If

        If ShaferError <> 0 Then
            Dim Mod_SErrorCode As Shafer.ErrorCodes = ShaferError
            Shafer.GetErrorMessage(Mod_SErrorCode, errmsg)
            Return False
        End If

        ShaferError = oShafer.GetLicenseStatus(isvalid)
        If ShaferError <> 0 Then
            Dim Mod_SErrorCode As Shafer.ErrorCodes = ShaferError
            Shafer.GetErrorMessage(Mod_SErrorCode, errmsg)
            Return False
        End If

        errmsg = CType(isvalid, Shafer.LicenseStatus).ToString


        Return True

    End Function

#End Region '#Region "License and Curremt Activation"

#Region "Initialization - CHECK LICENSE STATUS"

    ''' <summary>
    ''' Initializes the library once, reads the license status and accepts only authorized
    ''' (standalone) or concurrent (network). It then reports application start, switches privacy
    ''' off, loads expiry and feature data, and refuses a standalone license on a virtual machine or
    ''' in a non-console session. Messages from the start and privacy calls are collected in errmsg
    ''' without failing, so a True result can come with a non-empty errmsg.
    ''' </summary>
    Public Function elCheckLicenseStatus(ByRef LicenseStatus As Shafer.LicenseStatus, ByRef errmsg As String) As Boolean

        errmsg = ""
        Dim uselease As Boolean = False
        Dim computerID As String = ""
        Dim CInfo As Globalization.CultureInfo

        LicenseStatus = Shafer.LicenseStatus.PROD_UNDETERMINED

        ' The native library file must sit beside the executable, and no library call is attempted
        ' without it.
        If Not IO.File.Exists(My.Application.Info.DirectoryPath & "\AFTeLicense.dll") Then
            errmsg = "Software License DLL Missing"
            Return False
        End If
        ' Proxy values are gathered before the first init, and init runs only once per process
        ' because elDLLInitialized stays True afterwards.
        If Not elDLLInitialized Then
            elGetProxyInfo(errmsg)
            ShaferError = oShafer.init(CustomerID, ProductID, SecurityConstantX, SecurityConstantY, SecurityConstantZ, uselease)

            ' -1074 is accepted alongside 0 here and again after ApplicationStart.
            If ShaferError <> 0 And ShaferError <> -1074 Then

                Dim Mod_SErrorCode As Shafer.ErrorCodes = ShaferError
                Dim Mod_ShaferErrMsg As String = ""
                Shafer.GetErrorMessage(Mod_SErrorCode, Mod_ShaferErrMsg)
                errmsg = Mod_ShaferErrMsg
                Return False
            End If
            elDLLInitialized = True

        End If

        ShaferError = oShafer.GetLicenseStatus(LicenseStatus)


        If ShaferError <> 0 Then
            Dim Mod_SErrorCode As Shafer.ErrorCodes = ShaferError
            Dim Mod_ShaferErrMsg As String = ""
            Shafer.GetErrorMessage(Mod_SErrorCode, Mod_ShaferErrMsg)
            errmsg = Mod_ShaferErrMsg
            Return False

        End If

        ' A tripped back-time counter is refused on its own, before the general status test below.
        If LicenseStatus = Shafer.LicenseStatus.PROD_BTCOUNTER Then
            Dim Mod_SErrorCode As Shafer.ErrorCodes = ShaferError
            Dim Mod_ShaferErrMsg As String = ""
            Shafer.GetErrorMessage(Mod_SErrorCode, Mod_ShaferErrMsg)
            errmsg = Mod_ShaferErrMsg
            Return False

        End If

        ' Only these two statuses pass, and they decide standalone or network for the rest of the
        ' run. Any other status fails with its enum name as errmsg, which leads CheckELicense to
        ' try online activation.
        If LicenseStatus = Shafer.LicenseStatus.PROD_AUTHORIZED Or LicenseStatus = Shafer.LicenseStatus.PROD_CONCURRENT Then
            If LicenseStatus = Shafer.LicenseStatus.PROD_AUTHORIZED Then
                elLicenseStandalone = True
            Else
                elLicenseStandalone = False
            End If

        Else
            errmsg = LicenseStatus.ToString
            Return False
        End If

        Dim applicationID As UInt32 = 0

        ShaferError = Shafer.NSAAppStart(Nothing, Nothing, applicationID)

        Dim curAssy As Assembly = My.Application.GetType.Assembly
        CInfo = CultureInfo.InstalledUICulture

        ' Reports the user, the installed UI culture, the major and minor version of the running
        ' assembly, edition ENT, and either Trial or Activated.
        ShaferError = oShafer.ApplicationStart(My.User.Name, CInfo.Name, CInt(curAssy.GetName.Version.Major).ToString, curAssy.GetName.Version.Minor.ToString, "ENT", If(LicenseStatus = Shafer.LicenseStatus.PROD_INTRIAL, "Trial", "Activated"))

        If ShaferError <> 0 And ShaferError <> -1074 Then
            Dim Mod_SErrorCode As Shafer.ErrorCodes = ShaferError
            Dim Mod_ShaferErrMsg As String = ""
            Shafer.GetErrorMessage(Mod_SErrorCode, Mod_ShaferErrMsg)
            errmsg = Mod_ShaferErrMsg
        End If

        oShafer.NSAGetComputerID(computerID)

        ShaferError = Shafer.NSASetPrivacy(0)
        If ShaferError <> 0 Then
            Dim Mod_SErrorCode As Shafer.ErrorCodes = ShaferError
            Dim Mod_ShaferErrMsg As String = ""
            Shafer.GetErrorMessage(Mod_SErrorCode, Mod_ShaferErrMsg)
            errmsg &= Mod_ShaferErrMsg & vbCrLf
        End If

        ShaferError = Shafer.NSAGetPrivacy()

        If ShaferError < 0 Then
            Dim Mod_SErrorCode As Shafer.ErrorCodes = ShaferError
            Dim Mod_ShaferErrMsg As String = ""
            Shafer.GetErrorMessage(Mod_SErrorCode, Mod_ShaferErrMsg)
            errmsg &= Mod_ShaferErrMsg & vbCrLf

        ElseIf CShort(ShaferError) = 2 Then
            ShaferError = oShafer.SetPrivacy(Shafer.PrivacyValues.OFF)
            If ShaferError <> 0 Then
                Dim Mod_SErrorCode As Shafer.ErrorCodes = ShaferError
                Dim Mod_ShaferErrMsg As String = ""
                Shafer.GetErrorMessage(Mod_SErrorCode, Mod_ShaferErrMsg)
                errmsg &= Mod_ShaferErrMsg & vbCrLf
            End If

        End If

        ShaferError = oShafer.SetPrivacy(Shafer.PrivacyValues.OFF)

        Try
            ' Features are filled only here, after the license type is known, because
            ' elGetFeatures picks S or M codes from elLicenseStandalone.
            elInitializeFeatures()
        Catch ex As Exception
            errmsg = ex.Message
            Return False
        End Try

        Try
            ' A standalone license requires elVirtualString to equal NONE DETECTED.
            ' elLoadRegistrationInfo sets that value for physical machines, and GetAFTFeatures
            ' sets it for VIRTUALOK. Network licenses skip both environment tests.
            If elLicenseStandalone Then
                If elVirtualString = "NONE DETECTED" Then
                Else
                    errmsg = "Standalone License not allowed in virtual environment: " & elVirtualString
                    Return False
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            If elLicenseStandalone Then
                ' CONSOLE is the local session and UNKNOWN means the variable was missing. Any
                ' other session name refuses a standalone license.
                If elSessionName = "CONSOLE" Or elSessionName = "UNKNOWN" Then
                Else
                    errmsg = "Standalone eLicense not allowed for remote connections: " & elSessionName
                    Return False
                End If
            End If

        Catch ex As Exception

        End Try

        Return True

    End Function

    ''' <summary>
    ''' A Nothing expiry date means no subscription end, and elExpirationDays keeps its previous
    ''' value, "-1" by default. Otherwise the remaining seconds become days with two decimals, so
    ''' 1,080,000 seconds / 86400 gives "12.50". Features are then rebuilt, versions read and the
    ''' feature field applied, in that order, because each step works on the tables the previous one
    ''' built.
    ''' </summary>
    Public Sub elInitializeFeatures()

        Dim seconds As Integer
        Dim code As String = ""


        oShafer.GetSubscriptionExpiryDate(elExpirationDate)

        If IsNothing(elExpirationDate) Then
            elExpirationDate = "Never"
        Else
            oShafer.GetSubscriptionExpirySecs(seconds)
            elExpirationDays = Format(CDbl(seconds / 86400), "0.00")
        End If

        Dim aaname As String = ""
        Dim numStr As String = ""

        elGetFeatures()
        elGetVersions()
        GetAFTFeatures()

    End Sub


    ''' <summary>
    ''' Turns a license status into display text. A trial adds the seconds left and the trial
    ''' expiry. Authorized and concurrent statuses are labelled Perpetual or Subscription with
    ''' Standalone or Network, and -6003 from the expiry-seconds query is what selects Perpetual.
    ''' Library errors go into errMsg without changing the text.
    ''' </summary>
    Public Function elGetLicenseStatus(LicenseStatus As Shafer.LicenseStatus, ByRef errMsg As String) As String

        Dim licenseStatusStr As String = ""

        licenseStatusStr = ""
        Select Case LicenseStatus
            Case Shafer.LicenseStatus.PROD_INTRIAL
                Dim secondsRemaining As Integer = 0
                Dim trialExpiryDate As String = ""
                ShaferError = oShafer.GetTrialExpirySecs(secondsRemaining)
                If ShaferError <> 0 Then
                    Dim Mod_SErrorCode As Shafer.ErrorCodes = ShaferError
                    Shafer.GetErrorMessage(Mod_SErrorCode, errMsg)
                End If
                oShafer.GetTrialExpiryDate(trialExpiryDate)
                If ShaferError <> 0 Then
                    Dim Mod_SErrorCode As Shafer.ErrorCodes = ShaferError
                    Shafer.GetErrorMessage(Mod_SErrorCode, errMsg)
                End If

                licenseStatusStr &= "IN TRIAL " & vbCrLf
                licenseStatusStr &= "Trial Expires in " & secondsRemaining.ToString & " secs " & vbCrLf
                licenseStatusStr &= "Trial Expires " & trialExpiryDate.ToString & vbCrLf


            Case Shafer.LicenseStatus.PROD_AUTHORIZED, Shafer.LicenseStatus.PROD_CONCURRENT
                Dim standAL As String = "(Standalone)"
                If LicenseStatus = Shafer.LicenseStatus.PROD_CONCURRENT Then standAL = "(Network)"
                Dim secondsRemaining As Integer = 0
                Dim subExpiryDate As String = ""

                ShaferError = oShafer.GetSubscriptionExpirySecs(secondsRemaining)

                If ShaferError = -6003 Then
                    If ShaferError <> 0 And ShaferError <> -1089 And ShaferError <> -6003 Then
                        Dim Mod_SErrorCode As Shafer.ErrorCodes = ShaferError
                        Shafer.GetErrorMessage(Mod_SErrorCode, errMsg)
                    End If
                    licenseStatusStr &= "Perpetual License " & standAL

                Else
                    If ShaferError <> 0 Then
                        Dim Mod_SErrorCode As Shafer.ErrorCodes = ShaferError
                        Shafer.GetErrorMessage(Mod_SErrorCode, errMsg)
                    End If

                    oShafer.GetSubscriptionExpiryDate(subExpiryDate)
                    If ShaferError <> 0 And ShaferError <> -1089 Then
                        Dim Mod_SErrorCode As Shafer.ErrorCodes = ShaferError
                        Dim Mod_ShaferErrMsg As String = ""
                        Shafer.GetErrorMessage(Mod_SErrorCode, errMsg)
                    End If
                    licenseStatusStr &= "Subscription License " & standAL

                End If


            Case Shafer.LicenseStatus.PROD_BTCOUNTER
                licenseStatusStr = "Backtime Counter Tripped"
            Case Shafer.LicenseStatus.PROD_COMPUTERIDALREADYACTIVE
                licenseStatusStr = "ComputerID has already been activated"
            Case Shafer.LicenseStatus.PROD_DATE_SET_BACK_TOO_FAR
                licenseStatusStr = "Date set back too far"
            Case Shafer.LicenseStatus.PROD_EXPIRED
                licenseStatusStr = "Not Activated"
            Case Shafer.LicenseStatus.PROD_LICENSE_DOESNT_VERIFY
                licenseStatusStr = "License doesn't verify"
            Case Shafer.LicenseStatus.PROD_PRODINACTIVE
                licenseStatusStr = "Product is InActive"
            Case Shafer.LicenseStatus.PROD_RETURNED_LICENSE
                licenseStatusStr = "Returned license to server"
            Case Shafer.LicenseStatus.PROD_SUBSCRIPTION_EXPIRED
                licenseStatusStr = "Subscription Expired"
            Case Shafer.LicenseStatus.PROD_UNDETERMINED
                licenseStatusStr = "Undetermined"
            Case Shafer.LicenseStatus.PROD_PRODEXPIRED
                licenseStatusStr = "Not Activated"
            Case Else
                licenseStatusStr = LicenseStatus.ToString
        End Select

        Return licenseStatusStr

    End Function

#End Region 'Initialization

#Region "Registration Information"

    ''' <summary>
    ''' CCCCC, VVVVV and SSSSS are placeholders that elLoadRegistrationInfo replaces with raw text.
    ''' The inserted values must therefore not contain XML markup characters, or LoadXml throws.
    ''' </summary>
    Private sXml As String = "<clientinfo><LicenseCode>CCCCC</LicenseCode><VirtualMachine>VVVVV</VirtualMachine><SessionName>SSSSS</SessionName></clientinfo>"

    ''' <summary>
    ''' Accepts exactly 32 hex digits, optionally inside braces, so the dashed GUID form does not
    ''' match. Nothing gives False.
    ''' </summary>
    Friend Function IsGUID(expression As String) As Boolean
        If expression IsNot Nothing Then
            Dim guidRegEx As New Regex("^(\{{0,1}([0-9a-fA-F]){32}\}{0,1})$")
            Return guidRegEx.IsMatch(expression)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Ensures registration.txt exists, records the virtual machine and session values, reads the
    ''' key from the file and builds the client XML. A file longer than 32 characters is cut to its
    ''' first 32 characters, which must then form a bare GUID. Shorter content is kept whole and
    ''' only needs a trimmed length of 18 or 32. For example, an 18-character key followed by CRLF
    ''' passes, and the CRLF is trimmed later from the XML text. A rejected key returns False and
    ''' leaves errmsg unchanged.
    ''' </summary>
    Public Function elLoadRegistrationInfo(ByRef errmsg As Object) As Boolean

        elValidRegistrationFile = False

        If elRegFilePathExists() Then

            elRegistrationInfo.Clear()
            Dim xmlDoc As New XmlDocument
            Dim Key As String

            ' The VirtualMachine probe result is replaced straight away by the library's VM text.
            ' Nothing and "Physical" are both mapped to NONE DETECTED.
            Dim guid As New VirtualMachine
            elVirtualString = guid.GetVMInfo & " DETECTED"
            Dim cid As UInt32 = 0
            Dim vStr As String = ""

            oShafer.NSLGetVMInfo(cid, vStr)
            elVirtualString = vStr

            If elVirtualString Is Nothing Then
                elVirtualString = "NONE DETECTED"
            End If

            If elVirtualString = "Physical" Then elVirtualString = "NONE DETECTED"

            Try

                ' A missing SessionName variable returns Nothing, and calling ToString on it
                ' throws, which the catch turns into UNKNOWN.
                elSessionName = Environment.GetEnvironmentVariable("SessionName").ToString.ToUpper.Trim

            Catch ex As Exception
                elSessionName = "UNKNOWN"
            End Try

            Key = My.Computer.FileSystem.ReadAllText(elGlobalRegFile)

            If Key.Length > 32 Then
                Key = Key.Substring(0, 32)
                If Not IsGUID(Key) Then Key = ""
            End If

            Dim keyValue As New Text.StringBuilder(255)

            If IsKey(Key) Then

                elRegistraionString = sXml

                elRegistraionString = elRegistraionString.Replace("CCCCC", Key)
                elRegistraionString = elRegistraionString.Replace("SSSSS", elSessionName)
                elRegistraionString = elRegistraionString.Replace("VVVVV", elVirtualString)

                xmlDoc.LoadXml(elRegistraionString)

                ' Every child element of the root becomes a dictionary entry. Add would throw on a
                ' repeated name, which is why the dictionary is cleared above.
                For Each node As XmlNode In xmlDoc.ChildNodes(0).ChildNodes
                    elRegistrationInfo.Add(node.Name.Trim, node.InnerText.ToString.Trim)
                Next

                If elRegistrationInfo.ContainsKey("LicenseCode") Then
                    elLicenseCode = elRegistrationInfo("LicenseCode")
                    elValidRegistrationFile = True
                    Return True
                Else
                    errmsg = "License Code not found in registration.txt: " & elGlobalRegFile
                    Return False
                End If
            Else
                Return False
            End If

        Else

            errmsg = "File Not Found: " & elGlobalRegFile

            Return False
        End If

    End Function

    Friend Property elProxyInfo As String = ""

    ''' <summary>
    ''' Starts from the system proxy for the licensing server address and uses its host and port
    ''' when that host differs from the server's. Non-empty IP and Port values in the Proxy Server
    ''' section of the shared registration file then override those. UserName and Password are
    ''' always replaced, with blanks when absent. elProxyInfo sums up the result and status, and the
    ''' debug log masks the password.
    ''' </summary>
    Friend Sub elGetProxyInfo(ByRef errmsg As String)

        Try
            errmsg = "OK"
            Dim value As New Text.StringBuilder

            ' When no proxy applies, GetProxy returns the destination address itself, so a
            ' matching host means a direct connection and the proxy fields are left as they were.
            Dim proxyMonitor As Net.IWebProxy = Net.WebRequest.GetSystemWebProxy
            Dim proyMonitorURI As Uri = proxyMonitor.GetProxy(New Uri("https://my.nalpeiron.com"))
            If ToUpperEL(proyMonitorURI.Host) <> "MY.NALPEIRON.COM" Then
                elProxyIP = proyMonitorURI.Host
                elProxyPort = proyMonitorURI.Port
            End If

            proxyMonitor = Nothing
            proyMonitorURI = Nothing
            Dim cache As Boolean = False

            COMMON.GetPrivateProfileString("Proxy Server", "IP", "", value, value.Capacity, elGlobalRegFile)
            If value.ToString.Trim <> "" Then elProxyIP = value.ToString
            COMMON.GetPrivateProfileString("Proxy Server", "Password", "", value, value.Capacity, elGlobalRegFile)
            elProxyPassword = value.ToString.Trim

            COMMON.GetPrivateProfileString("Proxy Server", "UserName", "", value, value.Capacity, elGlobalRegFile)
            elProxyUsername = value.ToString
            COMMON.GetPrivateProfileString("Proxy Server", "Port", "", value, value.Capacity, elGlobalRegFile)
            If value.ToString.Trim <> "" Then elProxyPort = value.ToString


        Catch ex As Exception
            errmsg = ex.Message
        Finally

            elProxyInfo = ""
            elProxyInfo &= "Proxy Server Address = " & elProxyIP & vbCrLf
            elProxyInfo &= "Proxy Server Port = " & elProxyPort & vbCrLf
            elProxyInfo &= "Proxy Server UserName = " & elProxyUsername & vbCrLf
            elProxyInfo &= "Proxy Server Password = " & elProxyPassword & vbCrLf
            elProxyInfo &= "Proxy Server Status = " & errmsg

            If DebugTokens Then
                Dim AppMessageFile As Integer = FreeFile()
                FileOpen(AppMessageFile, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
                PrintLine(AppMessageFile, "  Proxy Server Address = " & elProxyIP)
                PrintLine(AppMessageFile, "  Proxy Server Port = " & elProxyPort)
                PrintLine(AppMessageFile, "  Proxy Server UserName = " & elProxyUsername)
                PrintLine(AppMessageFile, "  Proxy Server Password = " & If(String.IsNullOrEmpty(elProxyPassword), "", "********"))
                PrintLine(AppMessageFile, "  Proxy Server Status = " & errmsg)
                FileClose(AppMessageFile)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the shared file exists. Otherwise it copies registration.txt from the
    ''' application folder to the shared path, so later reads use the shared copy. If the copy
    ''' throws, for example because the shared folder is missing, the error is shown to the user and
    ''' False is returned.
    ''' </summary>
    Public Function elRegFilePathExists() As Boolean

        Try

            Dim AFTReg As String = My.Application.Info.DirectoryPath & "\registration.txt"

            If System.IO.File.Exists(elGlobalRegFile) Then

                Return True

            ElseIf System.IO.File.Exists(AFTReg) Then

                System.IO.File.Copy(AFTReg, elGlobalRegFile)
                Return True

            Else

                Return False
            End If

        Catch ex As Exception
            COMMON.ShowMessage(ex, Nothing, "")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Rearranges a space-separated date of the form "Www Mmm DD hh:mm:ss YYYY" into "YYYY-MM-DD
    ''' hh:mm:ss". Weekday names are skipped. Any token it does not recognize makes it return the
    ''' input unchanged; for example, a one-digit day such as 5 matches neither numeric rule.
    ''' </summary>
    Public Function FormatDate(s As String) As String

        Dim sParts() As String = s.Split(" "c)
        Dim sDay As String = ""
        Dim sMonth As String = ""
        Dim sYear As String = ""
        Dim sTime As String = ""

        For Each sPart As String In sParts
            If sPart.Contains(":") Then
                sTime = sPart
            ElseIf sPart.ToUpper = "JAN" Then
                sMonth = "01"
            ElseIf sPart.ToUpper = "FEB" Then
                sMonth = "02"
            ElseIf sPart.ToUpper = "MAR" Then
                sMonth = "03"
            ElseIf sPart.ToUpper = "APR" Then
                sMonth = "04"
            ElseIf sPart.ToUpper = "MAY" Then
                sMonth = "05"
            ElseIf sPart.ToUpper = "JUN" Then
                sMonth = "06"
            ElseIf sPart.ToUpper = "JUL" Then
                sMonth = "07"
            ElseIf sPart.ToUpper = "AUG" Then
                sMonth = "08"
            ElseIf sPart.ToUpper = "SEP" Then
                sMonth = "09"
            ElseIf sPart.ToUpper = "OCT" Then
                sMonth = "10"
            ElseIf sPart.ToUpper = "NOV" Then
                sMonth = "11"
            ElseIf sPart.ToUpper = "DEC" Then
                sMonth = "12"
            ElseIf sPart.Length = 2 And IsNumeric(sPart) Then
                sDay = sPart.Trim
            ElseIf sPart.Length = 4 And IsNumeric(sPart) Then
                sYear = sPart.Trim
            ElseIf sPart.ToUpper = "SUN" OrElse sPart.ToUpper = "MON" OrElse sPart.ToUpper = "TUE" OrElse sPart.ToUpper = "WED" OrElse sPart.ToUpper = "THU" OrElse sPart.ToUpper = "FRI" OrElse sPart.ToUpper = "SAT" Then
            Else
                Return s
            End If
        Next

        Return sYear & "-" & sMonth & "-" & sDay & " " & sTime

    End Function

#End Region 'Registration Information




#Region "SOFTWARE licensing"

    ''' <summary>
    ''' Case-insensitive match of the whole string against an address pattern, with no surrounding
    ''' whitespace allowed. Passing Nothing makes Regex.IsMatch throw.
    ''' </summary>
    Public Function IsEmail(ByVal email As String) As Boolean
        IsEmail = System.Text.RegularExpressions.Regex.IsMatch(email, "\A(?:[a-z0-9!#$%&'*+/=?^_`{|}~-]+(?:\.[a-z0-9!#$%&'*+/=?^_`{|}~-]+)*@(?:[a-z0-9](?:[a-z0-9-]*[a-z0-9])?\.)+[a-z0-9](?:[a-z0-9-]*[a-z0-9])?)\Z", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
    End Function

    ''' <summary>
    ''' Accepts keys whose trimmed length is 32 or 18. Any other length, including empty, is
    ''' rejected.
    ''' </summary>
    Public Function IsKey(key As String) As Boolean
        If key.Trim.Length = 32 Or key.Trim.Length = 18 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sends the same user, culture and version data as elCheckLicenseStatus through the overload
    ''' below, always with status Activated. The result goes to ShaferError.
    ''' </summary>
    Public Sub ApplicationSendInfo()

        Dim curAssy As Assembly = My.Application.GetType.Assembly
        Dim CInfo As Globalization.CultureInfo

        CInfo = CultureInfo.InstalledUICulture

        ShaferError = ApplicationSendInfo(My.User.Name, CInfo.Name, CInt(curAssy.GetName.Version.Major).ToString, curAssy.GetName.Version.Minor.ToString, "ENT", "Activated")

    End Sub
    ''' <summary>
    ''' Encodes each text as UTF-8 and passes Nothing for empty values. In Visual Basic a Nothing
    ''' string equals "", so Nothing and empty inputs are treated alike. computerID is always empty
    ''' here, so Nothing is sent for it. A non-zero result is returned at once; otherwise
    ''' NSASendCache runs with the user bytes and transaction id.
    ''' </summary>
    Friend Function ApplicationSendInfo(ByVal Username As String, ByVal AppLanguage As String, ByVal Version As String, ByVal Build As String, ByVal Edition As String, ByVal LicenseStatus As String) As Integer
        Dim ret As Integer = 0
        Dim txnID As UInteger = 0

        Dim computerID As String = ""
        Dim computerIDAsBytes() As Byte = System.Text.Encoding.UTF8.GetBytes(If(computerID = Nothing, "", computerID))
        Dim utf8Bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(If(Username = Nothing, "", Username))

        Dim languageUTF8Bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(If(AppLanguage = Nothing, "", AppLanguage))
        Dim version_utf8Bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(If(Version = Nothing, "", Version))
        Dim buildUTF8Bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(If(Build = Nothing, "", Build))
        Dim editionUTF8Bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(If(Edition = Nothing, "", Edition))
        Dim licenseStatusUTF8Bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(If(LicenseStatus = Nothing, "", LicenseStatus))
        ret = Shafer.NSASysInfo(If(Username = "", Nothing, utf8Bytes), If(AppLanguage = "", Nothing, languageUTF8Bytes), If(Version = "", Nothing, version_utf8Bytes), If(Build = "", Nothing, buildUTF8Bytes), If(Edition = "", Nothing, editionUTF8Bytes), If(LicenseStatus = "", Nothing, licenseStatusUTF8Bytes), If(computerID = "", Nothing, computerIDAsBytes), txnID)

        If ret <> 0 Then
            'if the call wasn't successful, return it
            Return ret
        End If

        'if we weren't able to connect to the server, cache the request(s)
        Shafer.NSASendCache(utf8Bytes, txnID)

        Return ret


    End Function

    ''' <summary>
    ''' Lists, one per line, which of three known process names are currently running. It returns an
    ''' empty string when none are.
    ''' </summary>
    Public Function elAFTAppsRunning() As String

        Dim value As String = ""

        Dim processes As Process() = Process.GetProcessesByName("Fathom")
        If processes.Length > 0 Then value = value & "AFT Fathom" & vbCrLf

        processes = Process.GetProcessesByName("Impulse")
        If processes.Length > 0 Then value = value & "AFT Impulse" & vbCrLf

        processes = Process.GetProcessesByName("Arrow")
        If processes.Length > 0 Then value = value & "AFT Arrow" & vbCrLf

        Return value

    End Function

#End Region 'SOFTWARE licensing

#Region "Feature Class"
    ''' <summary>
    ''' One licensed feature, holding its display name, its S or M code, the library field name used
    ''' both to read its version and to match override entries, and its licensed version.
    ''' DateOverride defaults to Date.MaxValue, meaning no override. TXNID 0 means no usage tracking
    ''' is open.
    ''' </summary>
    Friend Class Feature
        Sub New(sName As String, sCode As String, sAAVersion As String, iVersion As Integer)
            Name = sName
            Code = sCode
            AAVersion = sAAVersion
            Version = iVersion
        End Sub

        Property Name As String
        Property Code As String
        Property AAVersion As String
        Property Version As Integer
        Property DateOverride As Date = Date.MaxValue
        Property TXNID As UInt32 = 0

    End Class
#End Region

#Region "CryptoStream"
    ''' <summary>
    ''' Symmetric string encryption. The key is derived from the pass phrase and ASCII salt with
    ''' PasswordDeriveBytes, using the named hash and iteration count, and keySize bits give keySize
    ''' / 8 bytes, so 256 gives 32. The ASCII bytes of initVector serve as the CBC IV, so they must
    ''' be 16 bytes to match the default block size. Output is Base64, and Decrypt needs exactly the
    ''' same parameters.
    ''' </summary>
    Friend Class RijndaelSimple
        Friend Shared Function Encrypt(plainText As String, passPhrase As String, saltValue As String, hashAlgorithm As String, passwordIterations As Integer, initVector As String, keySize As Integer) As String
            Dim initVectorBytes As Byte()
            initVectorBytes = Text.Encoding.ASCII.GetBytes(initVector)

            Dim saltValueBytes As Byte()
            saltValueBytes = Text.Encoding.ASCII.GetBytes(saltValue)

            Dim plainTextBytes As Byte()
            plainTextBytes = Text.Encoding.UTF8.GetBytes(plainText)

            Dim password As New Cryptography.PasswordDeriveBytes(passPhrase, saltValueBytes, hashAlgorithm, passwordIterations)

            Dim keyBytes() As Byte = password.GetBytes(CInt(keySize / 8))

            Dim symmetricKey As New Cryptography.RijndaelManaged
            symmetricKey.Mode = Cryptography.CipherMode.CBC

            Dim encryptor As Cryptography.ICryptoTransform = symmetricKey.CreateEncryptor(keyBytes, initVectorBytes)

            Dim memoryStream As New IO.MemoryStream
            Dim cryptoStream As Cryptography.CryptoStream
            cryptoStream = New Cryptography.CryptoStream(memoryStream, encryptor, Cryptography.CryptoStreamMode.Write)

            cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length)

            ' Pads and writes the final block. It must happen before ToArray, or the last block
            ' would be missing from the output.
            cryptoStream.FlushFinalBlock()
            Dim cipherTextBytes As Byte() = memoryStream.ToArray()
            memoryStream.Close()

            cryptoStream.Close()

            Dim cipherText As String = Convert.ToBase64String(cipherTextBytes)

            Return cipherText

        End Function
        ''' <summary>
        ''' Reverses Encrypt with the same key derivation. The buffer is one byte longer than the
        ''' cipher text because the plain text can never be longer than it, and only the byte count
        ''' returned by this single Read is decoded as UTF-8.
        ''' </summary>
        Friend Shared Function Decrypt(cipherText As String, passPhrase As String, saltValue As String, hashAlgorithm As String, passwordIterations As Integer, initVector As String, keySize As Integer) As String

            Dim initVectorBytes As Byte()
            initVectorBytes = Text.Encoding.ASCII.GetBytes(initVector)

            Dim saltValueBytes As Byte()
            saltValueBytes = Text.Encoding.ASCII.GetBytes(saltValue)

            Dim cipherTextBytes As Byte()
            cipherTextBytes = Convert.FromBase64String(cipherText)

            Dim password As New Cryptography.PasswordDeriveBytes(passPhrase, saltValueBytes, hashAlgorithm, passwordIterations)

            Dim keyBytes As Byte() = password.GetBytes(CInt(keySize / 8))

            Dim symmetricKey As New Cryptography.RijndaelManaged
            symmetricKey.Mode = Cryptography.CipherMode.CBC

            Dim decryptor As Cryptography.ICryptoTransform = symmetricKey.CreateDecryptor(keyBytes, initVectorBytes)

            Dim memoryStream As New IO.MemoryStream(cipherTextBytes)
            Dim cryptoStream As Cryptography.CryptoStream
            cryptoStream = New Cryptography.CryptoStream(memoryStream, decryptor, Cryptography.CryptoStreamMode.Read)

            Dim plainTextBytes(cipherTextBytes.Length) As Byte

            Dim decryptedByteCount As Integer = cryptoStream.Read(plainTextBytes, 0, plainTextBytes.Length)

            memoryStream.Close()
            cryptoStream.Close()

            Dim plainText As String = Text.Encoding.UTF8.GetString(plainTextBytes, 0, decryptedByteCount)

            Return plainText

        End Function

    End Class
#End Region

#Region "CheckoutLog"
#End Region

End Module
