' Holds the 32-symbol Base32 alphabet and its padding character.
Namespace Encoding

Friend Module Base32Constants
    Private Const ag As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ234567"
    Private Const ah As String = "="
End Module
End Namespace
