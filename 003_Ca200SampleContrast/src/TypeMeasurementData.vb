' Defines TypeMeasurementData, which has three groups: colour values, FMA and JEITA. Each group
' has its own date, time and status fields. The colour group also has an integer LT and four
' user-relative values. TypeColor groups three Single values.
Option Explicit On

Imports System.Resources


Partial Module Ca200Sample

	''' <summary>
	''' The public variable typCurrentMeasurementData in Ca200Sample is of this type.
	''' </summary>
	Public Structure TypeMeasurementData
		Dim dateColorData As Date
		Dim timeColorData As Date
		Dim lColorStatus As Integer
		Dim ssx As Single
		Dim ssy As Single
		Dim sLv As Single
		Dim sLvfL As Single
		Dim Sx As Single
		Dim Sy As Single
		Dim Sz As Single
		Dim sud As Single
		Dim svd As Single
		Dim sduv As Single
		Dim LT As Integer
		Dim susUser As Single
		Dim svsUser As Single
		Dim sLsUser As Single
		Dim sdEUser As Single

		Dim dateFMAData As Date
		Dim timeFMAData As Date
		Dim lFMAStatus As Integer
		Dim sFMA As Single

		Dim dateJEITAData As Date
		Dim timeJEITAData As Date
		Dim lJEITAStatus As Integer
		Dim sJEITA As Single

	End Structure

	Public Structure TypeColor
		Dim color0 As Single
		Dim color1 As Single
		Dim color2 As Single
	End Structure

End Module
