''' <summary>
''' Declares the kernel32 calls and constants that Main uses after zero calibration to raise its own
''' thread to highest priority and the process to high priority class.
''' </summary>
Module Do_Events
	
	Friend Declare Function SetThreadPriority Lib "kernel32" (ByVal hThread As Integer, ByVal nPriority As Integer) As Integer
	Friend Declare Function SetPriorityClass Lib "kernel32" (ByVal hProcess As Integer, ByVal dwPriorityClass As Integer) As Integer
	Friend Declare Function GetCurrentThread Lib "kernel32" () As Integer
	Friend Declare Function GetCurrentProcess Lib "kernel32" () As Integer
	
	Friend Const THREAD_PRIORITY_HIGHEST As Short = 2
	Friend Const HIGH_PRIORITY_CLASS As Integer = &H80
	
End Module
