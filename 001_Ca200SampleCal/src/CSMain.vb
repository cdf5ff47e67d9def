' Splits one comma-separated reading into the shared CSdata record: AnalizeData records where each
' field starts after a comma, then converts a fixed-width slice at each start with Val.
Option Strict Off
Option Explicit On
Module CSMain
	' Main Module for CA-SDK Sample
    Public CSdata As CStype

    Public Structure CStype
        Dim Le As Double
        Dim Lv As Double
        Dim x As Double
        Dim y As Double
        Dim Z As Double
        Dim xx As Single
        Dim yy As Single
        Dim ud As Single
        Dim vd As Single
        Dim T As Integer
        Dim duv As Single
    End Structure
	Public Sub CS_Main()
	End Sub
	Public Sub AnalizeData(ByVal onedata As String)
		Dim i, j As Short
		Dim a(10) As Short

		' Lines starting with E and empty lines leave CSdata unchanged.
		If Left(onedata, 1) = "E" Or onedata = "" Then Exit Sub

		j = 1
		For i = 1 To Len(onedata)
			If Mid(onedata, i, 1) = "," Then
				' a(j) is the start of field j+1; an eleventh comma overflows a(10), and fewer
				' than ten commas leave later starts at 0, which Mid rejects.
				a(j) = i + 1
				j = j + 1
			End If
		Next 

		CSdata.Le = Val(Mid(onedata, 1, 8))
		CSdata.Lv = Val(Mid(onedata, a(1), 9))
		CSdata.x = Val(Mid(onedata, a(2), 8))
		CSdata.y = Val(Mid(onedata, a(3), 8))
		CSdata.Z = Val(Mid(onedata, a(4), 8))
		CSdata.xx = Val(Mid(onedata, a(5), 6))
		CSdata.yy = Val(Mid(onedata, a(6), 6))
		CSdata.ud = Val(Mid(onedata, a(7), 6))
		CSdata.vd = Val(Mid(onedata, a(8), 6))
		CSdata.T = Val(Mid(onedata, a(9), 5))
		CSdata.duv = Val(Mid(onedata, a(10), 9))

	End Sub
End Module
