' Declares kernel32 imports that raise the current thread and process priority: GetCurrentThread
' and GetCurrentProcess return pseudo-handles, which go to SetThreadPriority and SetPriorityClass
' along with the constants below.
Option Strict Off
Option Explicit On 

Module Do_Events

	' Thread Functions
	Friend Declare Function SetThreadPriority Lib "kernel32" (ByVal hThread As Integer, ByVal nPriority As Integer) As Integer
	Friend Declare Function SetPriorityClass Lib "kernel32" (ByVal hProcess As Integer, ByVal dwPriorityClass As Integer) As Integer
	' Thread Macros
	Friend Declare Function GetCurrentThread Lib "kernel32" () As Integer
	Friend Declare Function GetCurrentProcess Lib "kernel32" () As Integer


	' Thread Constants
	Friend Const THREAD_PRIORITY_HIGHEST As Short = 2
	Friend Const HIGH_PRIORITY_CLASS As Integer = &H80


	End Module
