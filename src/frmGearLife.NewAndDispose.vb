Partial Public Class frmGearLife
    Inherits System.Windows.Forms.Form

    Dim fileDataName As String = ""
    ''' <summary>
    ''' PGParms and PGParms_X are separate instances made with the form, so each keeps its own data.
    ''' </summary>
    Dim PGParms As ProjectParameters.GearDesc = New ProjectParameters.GearDesc
    Dim PGParms_X As ProjectParameters.GearDesc = New ProjectParameters.GearDesc
    Dim SaveForNext As String = "LastAnalysisRun.txt"
    ''' <summary>
    ''' Calculate replaces it with a fresh instance on each run.
    ''' </summary>
    Dim Testfactors As New AGMAFactors
    ''' <summary>
    ''' New Double(1) {} makes two elements, indices 0 and 1, both starting at 0.0; index 2 is out
    ''' of range.
    ''' </summary>
    Dim IdlerFactor() As Double = New Double(1) {}

    ''' <summary>
    ''' The controls are created inside InitializeComponent, so no code may use them before this
    ''' call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Other managed objects are released only on an explicit Dispose, never when the finalizer
        ' calls with disposing False.
        If disposing Then
            ' components stays Nothing when the designer added no non-control components, so this
            ' check prevents a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs on both paths so the base Form can release its window handle and child
        ' controls.
        MyBase.Dispose(disposing)
    End Sub

End Class
