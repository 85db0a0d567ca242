' ==============================================================================
'   WavePlayer - the calibrator's sound output; Form1 only creates one
' ==============================================================================
Friend Class WavePlayer
End Class
