' A Windows Forms form for gear design rather than analysis, per its own comment. The constructor
' builds the designer controls, and the Dispose override releases the designer's component
' container before handing off to the base form. The class also holds the input and result
' controls as WithEvents fields, plus private fields for design values, material data and saved
' state that the form's code shares.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmGearDesign
    Inherits System.Windows.Forms.Form

    '
    'Calculations relating to gear design (not analysis).
    '

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit dispose; when called from
        ' finalization the container is left alone, while the base call below runs in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets the form's methods attach to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents txtPitch As System.Windows.Forms.TextBox
    Friend WithEvents txtGearTeeth As System.Windows.Forms.TextBox
    Friend WithEvents txtPinionTeeth As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents gbxMesh As System.Windows.Forms.GroupBox
    Friend WithEvents gbxRatio As System.Windows.Forms.GroupBox
    Friend WithEvents gbCenterDistance As System.Windows.Forms.GroupBox
    Friend WithEvents txtCenterDistance As System.Windows.Forms.TextBox
    Friend WithEvents txtRatio As System.Windows.Forms.TextBox
    Friend WithEvents gbxService As System.Windows.Forms.GroupBox
    Friend WithEvents gbxPower As System.Windows.Forms.GroupBox
    Friend WithEvents txtPower As System.Windows.Forms.TextBox
    Friend WithEvents gbxSpeed As System.Windows.Forms.GroupBox
    Friend WithEvents txtSpeed As System.Windows.Forms.TextBox
    Friend WithEvents gbxHours As System.Windows.Forms.GroupBox
    Friend WithEvents txtLife As System.Windows.Forms.TextBox
    Friend WithEvents gbxMaterial As System.Windows.Forms.GroupBox
    Friend WithEvents fraBendingFatigue As System.Windows.Forms.GroupBox
    Friend WithEvents txtBendingFatigue As System.Windows.Forms.TextBox
    Friend WithEvents gbxSurfaceFatique As System.Windows.Forms.GroupBox
    Friend WithEvents txtSurfaceFatigue As System.Windows.Forms.TextBox
    Friend WithEvents cboMaterial As System.Windows.Forms.ComboBox
    Friend WithEvents gbxIdentification As System.Windows.Forms.GroupBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox

    '
    ' Declaration Section
    '
    Dim ProgramType As Integer 'Program 1, Analyze 2, Design
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so string operations on it succeed before a
    ''' file name is set.
    ''' </summary>
    Dim FileDataName As String = ""
    Dim File_Pass As String
    Dim ContactRatioTransverse As Double
    Dim VT As Double
    Dim Cone As Double
    Dim F As Double
    Dim FaceWidth As Double
    Dim GeoB As Double
    Dim GeosF As Double
    ''' <summary>
    ''' Set explicitly to zero, which is also the Integer default.
    ''' </summary>
    Dim HoursLife As Integer = 0
    Dim Initializing As Boolean
    Dim ContactRatioTotal As Double
    Dim ModuleGear As Boolean
    ''' <summary>
    ''' With an upper bound of 1, each of these arrays holds two elements, indexes 0 and 1.
    ''' </summary>
    Dim PowerY(1) As Double
    Dim TorqueSL(1) As Double
    Dim PForceSL(1) As Double
    Dim SpecialDP As Double
    ''' <summary>
    ''' A relative file name, so it resolves against the process's current working directory when
    ''' opened.
    ''' </summary>
    Dim SaveForNext As String = "LastDesignRun.txt"
    Dim ContactRatioFace As Double
    Dim ContactRatioModified As Double
    Dim RestoreDesignScreen As Boolean
    ''' <summary>
    ''' Holds Nothing until assigned, so reads before then find no descriptor.
    ''' </summary>
    Dim PGParms As ProjectParameters.GearDesc = Nothing
    Dim PGMaterial(1) As ProjectParameters.GearMaterial
End Class
