' Defines a group that holds a reference x, y and Lv next to a measured x, y, Lv, a flicker value
' and a selected data name.
Option Explicit On

Imports System.Resources


Partial Module Ca200Sample

	Public Structure RefData
		Public Refx As Single
		Public Refy As Single
		Public RefLv As Single
		Public Mesx As Single
		Public Mesy As Single
		Public MesLv As Single
		Public MesFlicker As Single
		Public SelectDataName As String
	End Structure

End Module
