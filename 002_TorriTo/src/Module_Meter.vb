' ==============================================================================
'   Meter settings, read and written by Module_SaveLoad
' ==============================================================================
Friend Module Module_Meter

    ' dB added to every reading, to match the microphone
    Friend ZeroCalibration As Single
    ' Time between two meter readings: 10, 20, 50 or 100 mS
    Friend MeterSamplesMillisec As Integer = 100
    ' Band that the calibrator sends and measures
    Friend CalibSelectedBand As Integer

End Module
