' ==============================================================================
'   FHT - the spectrum's transform: the meter's window uses its sampling windows
' ==============================================================================
Friend Class FHT

    Friend Enum WindowTypes
        Rectangular
        Triangular
        Hanning
        Hamming
        Blackman
        BlackmanHarris
        FlatTop
    End Enum

End Class
