' Stand-in for the SmartLock licence dongle library (a USB device and its driver, not rebuilt).
' It holds only the members that Declarations.CheckDongle calls. It always finds no dongle:
' SLEnum reports 0 devices and every other call fails, so the program runs in demo mode, as on
' a machine without the key. Nothing in it can report a licence.

Public Module sl

    ''' <summary>
    ''' Any value other than -2147483648 is a failure for the code that calls these functions.
    ''' </summary>
    Private Const SL_FAILED As Integer = -2147483647

    Public Structure SLDevice
        Public serialHi As Integer
        Public serialLo As Integer
    End Structure

    Public Structure SLDeviceInfo
        Public serialHi As Integer
        Public serialLo As Integer
    End Structure

    Public Structure SL_DATE
        Public day As Integer
        Public month As Integer
        Public year As Integer
    End Structure

    Public Structure SL_LICENSE
        Public flag As Integer
        Public count As Integer
        Public trialDay As Integer
        Public expiredDate As SL_DATE
    End Structure

    Public Function SLEnum(ByVal VendorCodeHi As Integer, ByVal VendorCodeLo As Integer, ByRef Device As SLDevice, ByRef NumDevice As Integer, ByVal Flags As Integer) As Integer
        NumDevice = 0
        Return SL_FAILED
    End Function

    Public Function SLOpen(ByRef Handle As Integer, ByVal VendorCodeHi As Integer, ByVal VendorCodeLo As Integer, ByVal SerialHi As Integer, ByVal SerialLo As Integer, ByVal Access As Integer, ByVal Flags As Integer) As Integer
        Handle = 0
        Return SL_FAILED
    End Function

    Public Function SLClose(ByVal Handle As Integer) As Integer
        Return SL_FAILED
    End Function

    Public Function SLGetDeviceInfo(ByVal Handle As Integer, ByRef Info As SLDeviceInfo) As Integer
        Return SL_FAILED
    End Function

    Public Function SLQueryLicense(ByVal Handle As Integer, ByVal LicenseId As Integer, ByRef License As SL_LICENSE) As Integer
        Return SL_FAILED
    End Function

    Public Function SLGetLicense(ByVal Handle As Integer, ByVal LicenseId As Integer, ByRef Lid As Integer) As Integer
        Return SL_FAILED
    End Function

    Public Function SLDecrypt(ByVal Handle As Integer, ByVal LicenseId As Integer, ByRef Key As Byte, ByRef Plain As Byte, ByVal Blocks As Integer) As Integer
        Return SL_FAILED
    End Function

End Module
