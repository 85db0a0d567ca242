Imports System.Threading
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.ControlChars
''' <summary>
''' Small helpers for timer resolution, number parsing, whitespace cleanup and polling keyboard and
''' mouse state through user32.
''' </summary>
Module Utils

   '------------------------------------------------------------------------------------------------------------------------
   ' SCHEDULING PRECISION
   '------------------------------------------------------------------------------------------------------------------------
   Private Declare Function timeBeginPeriod Lib "winmm.dll" (ByVal uPeriod As Int32) As Int32
   ''' <summary>
   ''' timeBeginPeriod and timeEndPeriod pair up, so each SchedulerMaxPrecision call needs a
   ''' matching SchedulerDefaultPrecision call with the same period of 1 ms.
   ''' </summary>
   Private Declare Function timeEndPeriod Lib "winmm.dll" (ByVal uPeriod As Int32) As Int32
   ''' <summary>
   ''' On non-Windows platforms both scheduler helpers do nothing.
   ''' </summary>
   Friend Sub SchedulerMaxPrecision()
      If Pribevel.OperatingSystemIsWindows Then timeBeginPeriod(1)
   End Sub
   Friend Sub SchedulerDefaultPrecision()
      If Pribevel.OperatingSystemIsWindows Then timeEndPeriod(1)
   End Sub

   '------------------------------------------------------------------------------------------------------------------------
   ' NUMBERS
   '------------------------------------------------------------------------------------------------------------------------
   ' Val reads digits up to the first character it cannot use, so "10x" reads as 10
   Friend Function Val_Int(ByVal s As String) As Integer
      Return CInt(Val(s))
   End Function

   '------------------------------------------------------------------------------------------------------------------------
   ' REPLACE EVERY SEQUENCE OF SPACES AND TABS WITH A SINGLE SPACE
   '------------------------------------------------------------------------------------------------------------------------
   Friend Function ReplaceMultipleSpacesAndTabAndTrim(ByVal s As String) As String
      ' In VB, comparing with "" is also true for Nothing, so Nothing comes back unchanged.
      If s = "" Then Return s
      s = s.Replace(Tab, " ")
      ' Each pass roughly halves a run of spaces: five spaces become three, then two, then one,
      ' and the loop stops when no double space is left.
      While s.Contains("  ")
         s = s.Replace("  ", Space(1))
      End While
      ' Trim also removes any remaining leading and trailing whitespace, such as line breaks.
      Return s.Trim
   End Function

   '------------------------------------------------------------------------------------------------------------------------
   ' KEYBOARD
   '------------------------------------------------------------------------------------------------------------------------
   Private Const PRESSED_NOW As Integer = &H8000
   ''' <summary>
   ''' GetAsyncKeyState sets the high bit while a key is down and the low bit if it was pressed
   ''' since a previous call.
   ''' </summary>
   Private Const PRESSED_AFTER_PREVIOUS_CALL As Integer = &H1
   Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Short

   Friend Function Key(ByVal k As Integer) As Boolean
      ' The Short result is widened to Integer before masking, and because a held key makes it
      ' negative, its sign-extended bit 15 still survives the &H8000 mask.
      Return (GetAsyncKeyState(k) And PRESSED_NOW) <> 0
   End Function

   ' This is to be used into smart algorithms, but must
   '  be called regularly at constant framerate, this seems
   '  not possiblë into classes, so we must manage it outside...
   Friend Function KeyPrevious(ByVal k As Integer) As Boolean
      Return (GetAsyncKeyState(k) And PRESSED_AFTER_PREVIOUS_CALL) <> 0
   End Function

   '------------------------------------------------------------------------------------------------------------------------
   ' WAIT
   '------------------------------------------------------------------------------------------------------------------------
   Friend Sub WaitMouseOff()
      ' Or does not short-circuit, so all three buttons are read on each 1 ms poll; the sub
      ' returns at once if none is held.
      Do While Key(Windows.Forms.Keys.LButton) Or _
               Key(Windows.Forms.Keys.MButton) Or _
               Key(Windows.Forms.Keys.RButton)
         Thread.Sleep(1)
      Loop
   End Sub

   Friend Sub WaitKeyOff(ByVal WaitKey As Integer)
      ' Unlike WaitMouseOff, this always sleeps at least once before the first check.
      Do
         Thread.Sleep(1)
      Loop While Key(WaitKey)
   End Sub

End Module

Module Pribevel

   Friend ReadOnly Property OperatingSystemIsWindows As Boolean
      Get
         ' Win32NT covers NT-based Windows, and other values such as Unix give False, which turns
         ' the scheduler helpers into no-ops.
         Return Environment.OSVersion.Platform = PlatformID.Win32NT
      End Get
   End Property

End Module
