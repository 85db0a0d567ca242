''' <summary>
''' Holds the shared state for the level graph: the sample store, the sample offset, the dB scale
''' range and the band selections. It also offers helpers to resize the store, to keep the offset
''' within it, to size a picture box bitmap and to format durations. DataArray keeps fixed-capacity
''' sound-level samples with a write position and a count that is capped at capacity.
''' RedimDataArrayMax must run before LimitDeltaSamples can clamp anything, since LimitDeltaSamples
''' returns at once while no store exists.
''' </summary>
Module GraphPaperModule
    '
    Friend DeltaSamples As Single
    Friend AutoMax, DebugFrequencyGraph As Boolean
    Friend DataArray1 As DataArray
    '
    Friend ScaleMin_dB As Integer = 26
    Friend ScaleMax_dB As Integer = 125
    '
    Friend GraphPaper1 As New GraphPaper
    Friend LoudnessSelectedBand As Integer = -1
    Friend LoudnessTestBand As Integer = -1


    Friend Sub RedimDataArrayMax(ByVal n As Integer)
        DataArray1 = New DataArray(n)
    End Sub

    Friend Sub LimitDeltaSamples()
        If DataArray1 Is Nothing Then Exit Sub

        ' This is the last valid sample index. With no entries it is -1, and the next two lines
        ' then leave DeltaSamples at 0.
        Dim Max As Single = DataArray1.GetNumEntries - 1
        If DeltaSamples > Max Then DeltaSamples = Max
        If DeltaSamples < 0F Then DeltaSamples = 0
    End Sub

    Friend Sub InitPictureboxImage(ByVal pbox As PictureBox)
        With pbox
            ' A zero width or height would make the Bitmap constructor throw, so nothing is
            ' allocated in that case.
            If .ClientSize.Width < 1 Or .ClientSize.Height < 1 Then

                ' Autosize is off , form has not been set yet or been minimized

            Else

                ' The bitmap is reallocated only when the size changes, so repeated calls keep the
                ' same bitmap and what is drawn on it.
                ' 32 bits a pixel: Mono's GDI+ shows no 24-bit image in a picture box.
                If .Image Is Nothing OrElse .Image.Width <> .ClientSize.Width OrElse .Image.Height <> .ClientSize.Height Then
                    .Image = New Bitmap(.ClientRectangle.Width, .ClientRectangle.Height, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
                End If
            End If
        End With
    End Sub


    Friend Function MillisecToHourMinAndSec(ByVal millisec As Single) As String
        ' For example, 3,725,000 ms becomes "1h 2m 5s", and the whole hours are taken from
        ' TotalHours so that durations of a day or more are kept.
        If millisec >= 3600000 Then
            Dim t As System.TimeSpan = System.TimeSpan.FromMilliseconds(millisec)
            Return Math.Floor(t.TotalHours).ToString & "h " & t.Minutes.ToString & "m " & t.Seconds.ToString & "s"
        ElseIf millisec >= 60000 Then
            Dim t As System.TimeSpan = System.TimeSpan.FromMilliseconds(millisec)
            Return Math.Floor(t.TotalMinutes).ToString & "m " & t.Seconds.ToString & "s"
        Else
            ' Below one minute the value is shown in whole seconds, so 45,300 ms gives "45 Sec".
            Return (millisec / 1000).ToString("0", GCI) & " Sec"
        End If
    End Function


End Module
''''''''''''''''''''''''''''''''''''''''''''''

Public Class DataArray

    Friend Structure DataSample
        Public LAI, LAF, LAS, LAeq As Single
        Public Time As Date
        Public Flags As Integer
        Public Line As String
        Public Sub New(ByVal _LAI As Single, ByVal _LAF As Single, ByVal _LAS As Single, ByVal _LAeq As Single, ByVal _time As Date, ByVal _flags As Integer, ByVal _Line As String)
            LAI = _LAI
            LAF = _LAF
            LAS = _LAS
            LAeq = _LAeq
            Time = _time
            Flags = _flags
            Line = _Line
        End Sub
    End Structure

    ''' <summary>
    ''' m_ArrayMaxLength is the fixed capacity, m_WriteIndex is the slot for the next AddElement,
    ''' and m_NumEntries counts stored samples up to that capacity.
    ''' </summary>
    Private m_ArrayMaxLength As Integer
    Private m_WriteIndex As Integer
    Private m_DataArray() As DataSample
    Private m_NumEntries As Integer

    Friend Sub New(ByVal ArrayMaxLength As Integer)
        m_ArrayMaxLength = ArrayMaxLength
        ReDim m_DataArray(m_ArrayMaxLength - 1)
        ' Flush only resets the two counters and leaves the stored samples in place.
        Flush()
    End Sub

    Friend Sub Flush()
        m_WriteIndex = 0
        m_NumEntries = 0
    End Sub

    Friend Function GetWriteIndex() As Integer
        Return m_WriteIndex
    End Function

    Friend Sub SetWriteIndex(ByVal WriteIndex As Integer)
        If WriteIndex < 0 Then WriteIndex = 0
        ' Clamping to the last slot means a bad index never throws, as long as the capacity is at
        ' least one.
        If WriteIndex > m_ArrayMaxLength - 1 Then WriteIndex = m_ArrayMaxLength - 1
        '
        m_WriteIndex = WriteIndex
    End Sub

    Friend Sub SetNumEntries(ByVal n As Integer)
        If n < 0 Then n = 0
        If n > m_ArrayMaxLength Then n = m_ArrayMaxLength
        '
        m_NumEntries = n
    End Sub

    Friend Function GetNumEntries() As Integer
        Return m_NumEntries
    End Function

    Friend Function GetBuffer() As DataSample()
        Return m_DataArray
    End Function

    Friend Sub AddElement(ByVal LAI As Double, ByVal LAF As Double, ByVal LAS As Double, ByVal LAeq As Double, ByVal Time As Date, ByVal Line As String)
        Dim s As New DataSample(CSng(LAI), CSng(LAF), CSng(LAS), CSng(LAeq), Time, 0, Line)
        m_DataArray(m_WriteIndex) = s
        '
        m_WriteIndex += 1
        ' The write position stops at the last slot, so once the array is full each new sample
        ' replaces that slot. With capacity 3, a fourth add writes slot 2 and the count stays at
        ' 3.
        If m_WriteIndex > m_ArrayMaxLength - 1 Then m_WriteIndex = m_ArrayMaxLength - 1
        m_NumEntries += 1
        If m_NumEntries > m_ArrayMaxLength Then m_NumEntries = m_ArrayMaxLength

    End Sub

    Friend Sub FillWithInvalidData()
        ' The value -999 marks every slot as holding no data. The write position and the count are
        ' not changed.
        Dim s As New DataSample(-999, -999, -999, -999, Nothing, 0, "")
        For i As Integer = 0 To m_ArrayMaxLength - 1
            m_DataArray(i) = s
        Next
    End Sub

    Friend Function GetElement(ByVal Index As Integer) As DataSample
        If Index < 0 Then Index = 0
        ' An out-of-range index returns the nearest end sample.
        If Index > m_ArrayMaxLength - 1 Then Index = m_ArrayMaxLength - 1
        Return m_DataArray(Index)
    End Function

    Friend Sub SetFlags(ByVal Index As Integer, ByVal Flags As Integer)
        If Index < 0 Then Index = 0
        If Index > m_ArrayMaxLength - 1 Then Index = m_ArrayMaxLength - 1
        m_DataArray(Index).Flags = Flags
    End Sub

    Friend Enum SEL_Flags
        ''' <summary>
        ''' The remaining members take the values 1, 2 and 3 in order.
        ''' </summary>
        None = 0
        FirstSample
        MaxSample
        LastSample
    End Enum

End Class
