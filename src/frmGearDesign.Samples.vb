' Samples opens a sample file, asks the user to confirm, checks that the first field read contains
' the text "InputDataForGearDesign", then hands the open file number to ReadSavedData. DPlimit
' clamps a value into a range.
Partial Public Class frmGearDesign
    Inherits Form

    Private Function Samples(path As String, ByVal DataName As String) As Boolean
        Dim whatWeRead As String
        Dim pos As Integer
        'Load sample data
        Dim intFile As Integer

        intFile = FreeFile()
        'Find file
        Try
            ' The path and the name are joined with nothing between them, so path must already end
            ' with its separator.
            FileOpen(intFile, path & DataName, OpenMode.Input, OpenAccess.Read)

        Catch ex As Exception
            SharedSubroutines.msgboxA(DataName & " not found", vbCritical, "Error", CType(0, MsgBoxResult))
            Return (False)
        End Try

        'Load file
        If MsgBox("Press OK to load sample Data" & vbNewLine & "Then press Calculate to run it", vbOKCancel + vbInformation, "Sample Instructions") = vbCancel Then
            ' The file number is already open here, so it is closed before the user cancels out.
            FileClose(intFile)
            Return (False)
        End If

        whatWeRead = ""
        Input(intFile, whatWeRead)
        ' The comparison ignores case, and InStr returns 0 when the marker is missing.
        pos = InStr(whatWeRead, "InputDataForGearDesign", CompareMethod.Text)
        If pos <= 0 Then
            SharedSubroutines.msgboxA("SampeFile has been corrupted" & vbNewLine & "It cannot be opened", vbCritical, "Data Check", CType(0, MsgBoxResult))
            FileClose(intFile)
            Return (False)
        Else
            'We are in business
            ReadSavedData(intFile)
            Return (True)

        End If


    End Function

    ''' <summary>
    ''' For example, Low 1, High 5 and Testval 7 return 5. If Low is above High, Low is returned for
    ''' any Testval below it.
    ''' </summary>
    Public Function DPlimit(ByRef Low As Double, ByRef Testval As Double, ByRef High As Double) As Double
        If Testval < Low Then Return (Low)
        If Testval > High Then Return (High)
        Return (Testval)
    End Function

End Class 'frmGearDesign
