' Defines the license kinds, with display names in their Description attributes, and the outcomes
' a license check can report.
Imports System.ComponentModel

Namespace SYVEZA
Public Enum LicenseTypes
    <Description("Unknown")>
    Unknown = 0
    <Description("Single")>
    [Single] = 1
    <Description("Volume")>
    Volume = 2
End Enum


<Serializable()>
Public Enum LicenseStatus
    ''' <summary>
    ''' Members are numbered implicitly from zero, so UNDEFINED is 0 and NO_INTERNET is 12, and
    ''' reordering them changes the stored numbers.
    ''' </summary>
    UNDEFINED
    VALID
    INVALID
    NEED_PASSWORD
    EXPIRED
    INVALID_ORDERITEM
    INVALID_ACTIVATION
    INVALID_MACHINE_CODE
    DEACTIVATED
    INVALID_SERIAL
    INVALID_PASSWORD
    INVALID_PRODUCT
    NO_INTERNET
End Enum
End Namespace
