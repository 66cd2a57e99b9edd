' Declares a COM interface, identified by its fixed GUID, that extends IHasp2 with
' dispatch-numbered methods and read-only properties. ComImport means calls are routed to an
' existing COM object rather than to a managed implementation. Object parameters and results cross
' as IDispatch and strings as BSTR, so callers exchange late-bound COM objects. With no
' InterfaceType attribute the interface is treated as dual, so both member order and DispIds must
' match the COM side.
Imports CodeBase
Namespace Global.AKSHASP
<System.Runtime.InteropServices.ComImportAttribute(), _
 System.Runtime.InteropServices.GuidAttribute("BEE34654-8A21-492D-9FED-D86C0BEDC4BC")> _
Public Interface IHasp3
    Inherits IHasp2

#Region "Methods "

    ''' <summary>
    ''' The Collection argument is marshaled as an IDispatch pointer, so it must be an object that
    ''' COM can reach through IDispatch.
    ''' </summary>
    <System.Runtime.InteropServices.DispIdAttribute(4)> _
    Function Decrypt(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)> ByVal Collection As Object) As Integer

    ''' <summary>
    ''' Uses the same marshaling as Decrypt: the collection goes in as IDispatch and an integer
    ''' comes back.
    ''' </summary>
    <System.Runtime.InteropServices.DispIdAttribute(5)> _
    Function Encrypt(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)> ByVal Collection As Object) As Integer

    ''' <summary>
    ''' When FileId is omitted, the default 65520 is sent; the result comes back as a late-bound
    ''' IDispatch object.
    ''' </summary>
    <System.Runtime.InteropServices.DispIdAttribute(8)> _
    Function GetFile(<System.Runtime.InteropServices.InAttribute()> Optional ByVal FileId As Integer = 65520) As <System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)> Object

    <System.Runtime.InteropServices.DispIdAttribute(9)> _
    Function GetLegacy() As <System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)> Object

    ''' <summary>
    ''' Format is passed as a BSTR; the returned object is late-bound, so its members resolve only
    ''' at run time.
    ''' </summary>
    <System.Runtime.InteropServices.DispIdAttribute(10)> _
    Function GetSessionInfo(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal Format As String) As <System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)> Object

    <System.Runtime.InteropServices.DispIdAttribute(11)> _
    Function HasLegacy() As Boolean

    <System.Runtime.InteropServices.DispIdAttribute(12)> _
    Function IsLoggedIn() As Boolean

#End Region

#Region "Properties "

    <System.Runtime.InteropServices.DispIdAttribute(14)> _
    ReadOnly Property KeyInfo() As <System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    ''' <summary>
    ''' VendorCode is marshaled as a BSTR, and the integer result is passed back to the caller.
    ''' </summary>
    <System.Runtime.InteropServices.DispIdAttribute(15)> _
    Function Login(<System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal VendorCode As String) As Integer

    <System.Runtime.InteropServices.DispIdAttribute(16)> _
    Function Logout() As Integer

    ''' <summary>
    ''' This is a string marshaled as BSTR, unlike GetSessionInfo, which takes a format and returns
    ''' an object.
    ''' </summary>
    <System.Runtime.InteropServices.DispIdAttribute(17)> _
    ReadOnly Property SessionInfo() As <System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)> String

#End Region

End Interface
End Namespace
