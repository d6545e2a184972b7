' Stands in for the obfuscator's string function m.q() that the satellite-key box of
' ValidateSatelliteSerialKeyXtraUserControl takes as its first value; the hidden text is not
' in the tree, so the box starts empty.
Namespace Global
    Friend Module m
        Friend Function q() As String
            Return String.Empty
        End Function
    End Module
End Namespace
