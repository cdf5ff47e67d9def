''' <summary>
''' Declares the kernel32 functions and constants that Main uses to raise its thread to the highest
''' thread priority (2) and the process to the high priority class (&amp;H80). GetCurrentThread and
''' GetCurrentProcess return pseudo-handles for the caller.
''' </summary>
Module Do_Events

    Friend Declare Function GetCurrentThread Lib "kernel32" Alias _
"GetCurrentThread" () As Integer

    Friend Declare Function GetCurrentProcess Lib "kernel32" Alias _
"GetCurrentProcess" () As Integer

    Friend Declare Function SetThreadPriority Lib "kernel32" (ByVal hThread As Integer, _
                                                              ByVal nPriority As Integer) _
                                                            As Integer


    Friend Declare Function SetPriorityClass Lib "kernel32" (ByVal hProcess As Integer, _
                                                             ByVal dwPriorityClass As Integer) _
                                                             As Integer

    Friend Const THREAD_PRIORITY_HIGHEST As Short = 2
    Friend Const HIGH_PRIORITY_CLASS As Integer = &H80

End Module
