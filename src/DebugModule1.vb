''' <summary>
''' Writes fixed-width debug lines to FileDebug, which must already be open, and only while DBG is
''' set. Each line holds a 6-wide tag, a 10-wide label, a value right-aligned in 8 columns, then
''' optional text.
''' </summary>
Module DebugModule1

	Public Sub debugR(ByVal A As String, ByVal B As String, ByVal R As Double, Optional ByVal S As String = "")
		' Static, so the count of logged lines persists across calls.
		Static Count As Integer = 0

		If DBG Then
			Count = Count + 1
			PrintLine(FileDebug, A.PadRight(6) & B.PadRight(10) & Format(R, "0.000").PadLeft(8) & " " & S)
			If (Count >= 1220) Then Count = Count
		End If
	End Sub

	Public Sub debugI(ByVal A As String, ByVal B As String, ByVal I As Integer, _
					Optional ByVal S As String = "")
		If (DBG) Then
			PrintLine(FileDebug, A.PadRight(6) & B.PadRight(10) & Format(I, "0").PadLeft(8) & " " & S)
		End If
	End Sub

	Public Sub debugD(ByVal A As String, ByVal B As String, ByVal R As Double, Optional ByVal S As String = "")
		If (DBG) Then
			' Radians are printed as degrees, e.g. π/2 shows as 90.
			PrintLine(FileDebug, A.PadRight(6) & B.PadRight(10) & Format(R * (180.0 / Math.PI), "0.###").PadLeft(8) & " DEG " & S)
		End If
	End Sub

	Public Sub debugA(ByVal A As String, ByVal B As String, ByVal L As String, Optional ByVal S As String = "")
		' An empty string also compares equal to Nothing here, so both print as a single space.
		If L = Nothing Then
			L = " "
		End If
		If (DBG) Then
			PrintLine(FileDebug, A.PadRight(6) & B.PadRight(10) & L.PadLeft(8) & " " & S)
		End If
	End Sub


End Module
