Namespace Encoding

Friend Module StringLookup
    ''' <summary>
    ''' Hidden-string lookup. Its table is not part of this build, so no string is decoded and
    ''' every lookup yields Nothing.
    ''' </summary>
    Friend Function bz(index As Integer) As String
        Return Nothing
    End Function
End Module
End Namespace
