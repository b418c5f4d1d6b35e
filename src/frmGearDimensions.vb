Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmGearDimensions
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Disposing this container disposes every component that was added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
#End Region

    ''' <summary>
    ''' The controls are created in InitializeComponent, and the arrays are sized as the
    ''' calculation indexes them: [0] pinion, [1] gear, and a second index 0 to 2.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ReDim AllowanceMax(1), AllowanceMin(1), BackLashMax(1), BackLashMin(1), BallDiameter(1), CrestThickness(1)
        ReDim CrownMax(1), CrownMin(1), DiameterBase(1), DiameterForm(1), DiameterODMax(1), DiameterODMin(1), DiameterPitch(1)
        ReDim FaceWidth(1), Nteeth(1), OD_Hcr(1), PartNumber(1), ProfileShift(1), QualityDIN_ISO_AGMA_A(1), RollFinish(1), RollStart(1)
        ReDim TeethSpanned(1), Tolerance_FB(1), Tolerance_FPA(1), Tolerance_FF(1), Tolerance_FP(1), Tolerance_FR(1), Tolerance_Tct(1), Tolerance_Ttct(1)
        ReDim TolFalphaT(1), TolFfalphaT(1), TolFHalphaT(1), TolFbetaT(1), TolFfbetaT(1), TolFHbetaT(1), TolFisT(1), TolFisTtt(1), TolfptT(1), TolFpT(1), WholeDepth(1)
        ReDim BaseTangentMax(1, 2), BaseTangentMin(1, 2), DimensionOverBallsMax(1, 2), DimensionOverBallsMin(1, 2), DimensionOverOneBallMax(1, 2), DimensionOverOneBallMin(1, 2)
        ReDim ReferenceDiameters(1, 2), Tolerance_Bore(1, 2), Tolerance_shaft(1, 2), Tolerance_Run(1, 2), ErrorMessages(9)
    End Sub

    ''' <summary>
    ''' These fields are Public and have no initializers, so any code holding the form can
    ''' change them. Each scalar starts at its type default until a calculation or a loaded file
    ''' sets it: 0 for Double and Integer, False for Boolean, Nothing for String.
    ''' </summary>
    Public ActiveToothProfile As Double                    'Profile Zone
    Public Addendum As Double                          'Tooth Addendum
    ''' <summary>
    ''' Every array field declared with empty parentheses is Nothing until it is sized with
    ''' ReDim. Indexing or reading Length before then throws NullReferenceException, so the
    ''' sizing step must run before any calculation or file read touches these arrays.
    ''' </summary>
    Public AllowanceMax() As Double              'Maximum Backlash From Headswick Allowance        ! Tolerance_OD as [0]
    Public AllowanceMin() As Double              'Minimum Backlash From Headswick Allowance        ! Tolerance_OD as [0]
    Public BacklashLetters As String                       'Letters Designating Backlash Selected
    Public BackLashMax() As Double               'Tolerance Based Maximum Backlash                 ! Tolerance_OD as [0]
    Public BackLashMin() As Double               'Minimum Backlash by G function (Neg if Pos Value)! Tolerance_OD as [0]
    Public BallDiameter() As Double              'Interchangable Gage Ball Diameter for Inspection
    ''' <summary>
    ''' ReDim Preserve on a two-dimensional array may resize only the last dimension; changing
    ''' the first bound throws, so the row count of the (,) arrays must be fixed when they are
    ''' first dimensioned.
    ''' </summary>
    Public BaseTangentMax(,) As Double           'Basic Span Base Tangent Length                   ![0] Addendum ![1] Dedendum
    Public BaseTangentMin(,) As Double           'Basic Span Base Tangent Length                   ![0] Addendum ![1] Dedendum
    Public CenterDistance_Operating As Double              'Center Distance at Operating Pressure Angle
    Public CenterDistance_Standard As Double               'Operating Center Distance 
    Public ChkCrown() As Boolean                 'Crown Check                                 ! Tolerance_OD as [0]
    Public CircularPitchIN As Double                       'Circular Pitch (IN) from Gear Equations
    Public CircularPitchMM As Double                       'Circular Pitch (MM) from Gear Equations
    Public CrestThickness() As Double            'Cutter Edge Thickness                            ! Tolerance_OD as [0]
    Public CrownMax() As Double                  'Maximum Amount of Crown in IN                    ! Tolerance_OD as [0]
    Public CrownMin() As Double                  'Minimum Amount of Crown in IN                    ! Tolerance_OD as [0]
    Public DiameterBase() As Double              'Base Circle Diameter
    Public DiameterForm() As Double              'Form Diameter of Cutter                          ! Tolerance_OD as [0]
    Public DiameterODMax() As Double             'Outside Diameter Max of Cutter                   ! Tolerance_OD as [0]
    Public DiameterODMin() As Double             'Outside Diameter Max of Cutter                   ! Tolerance_OD as [0]
    Public DiametralPitch As Double                        'Diametral Pitch (1/IN)
    Public DiametralPitchStub As Double                    'Stub Diametral Pitch (AGMA 12M-1995)
    Public DiameterPitch() As Double             'Pitch Circle Diameter
    ''' <summary>
    ''' Like the other (,) arrays, this one is Nothing until ReDim. A ReDim without Preserve
    ''' clears every stored value to 0.
    ''' </summary>
    Public DimensionOverBallsMax(,) As Double    'Nominal Maximum Dimension over Balls            ! AllowanceMax for No Measurements
    Public DimensionOverBallsMin(,) As Double    'Nominal Minimum Dimension over Balls
    Public DimensionOverOneBallMax(,) As Double  'Maximum Dimension over Ball in Tooth Spaces     ![0] Addendum ![1] Dedendum
    Public DimensionOverOneBallMin(,) As Double  'Minimum Dimension over Ball in Tooth Spaces     ![0] Addendum ![1] Dedendum
    Public DimensionOverPinsMax As Double                  'Nominal Maximum Dimension over Pins
    Public DimensionOverPinsMin As Double                  'Nominal Minimum Dimension over Pins
    Public FaceWidth() As Double                 'Face Width of Gear Tooth Geometry               ![0] Pinion ![1] Gear    
    Public FileDataName As String
    Public GModule As Double
    Public HelixAngleBase As Double                        'Helix Angle at Base Circle
    Public HelixAngleDeg As Double                         'Helix Angle (+ Hand) at Reference Circle (Used to calculate O.D. Pressure Angle)
    Public MeshCode As Integer                             'Pinion or gear
    ''' <summary>
    ''' Integer array; values assigned from Double expressions under Option Strict Off are
    ''' rounded silently, using banker's rounding, rather than rejected.
    ''' </summary>
    Public Nteeth() As Integer                   'Number of Teeth                                 ![0] Pinion ![1] Gear
    Public OD_Hcr() As Double                    'Height CR of Cutter O.D.                         ! Tolerance_OD as [0]
    ''' <summary>
    ''' Constants declared in a class are implicitly Shared, so these can be read as
    ''' frmGearDimensions.Off and frmGearDimensions.Onn without an instance. Their values are
    ''' fixed at compile time.
    ''' </summary>
    Public Const Off As Boolean = False
    Public Const Onn As Boolean = True
    Public PartNumber() As String                'Part Number of Gear
    Public PressureAngle As Double                         'Standard Pressure Angle
    Public PressureAngleOperating As Double                'Operating Pressure Angle
    Public ProfileShift() As Double              'Profile Shift/Addendum
    ''' <summary>
    ''' Integer default is 0. If this value is used as a combo box SelectedIndex, 0 selects the
    ''' first entry, not "no selection" (which is -1).
    ''' </summary>
    Public QualityIndexG As Integer
    Public QualityIndexP As Integer
    Public QualityDIN_ISO_AGMA_A() As Integer    'DIN and AGMA Accuracy Quality/Grade
    Public ReferenceDiameters(,) As Double       'Reference Circle in IN                           ! [0] Diameter [2] DiamP [4] Module
    Public SaveForNext As String = "LastDimensionRun.txt"  'Save File String from Write Module
    ''' <summary>
    ''' Holds Nothing until assigned. Members such as Length or Split called on Nothing throw,
    ''' but VB string functions such as Len return 0 for Nothing.
    ''' </summary>
    Public TxtIn As String                                 'Stores the data from txtdata
    Public RollFinish() As Double                'Roll Distance to Finish Point                   ! Tolerance_OD as [0]
    Public RollStart() As Double                 'Roll Distance to Start Point                    ! Tolerance_OD as [0]
    Public TeethSpanned() As Integer             'Number of Teeth Spanned
    Public Tolerance_Bore(,) As Double           'Max Bore Size for DIN and AGMA
    Public Tolerance_shaft(,) As Double          'Max shaft Diameter for ISO and DIN
    Public Tolerance_ISO_Index As Double
    Public Tolerance_FB() As Double              'Helix Tolerance in inches                           ! Tolerance_OD as [0]
    Public Tolerance_FPA() As Double             'Index Tolerance in inches                           ! Use [5]
    Public Tolerance_FF() As Double              'Profile Tolerance in inches
    Public Tolerance_FP() As Double              'Pitch Tolerance in inches
    Public Tolerance_FR() As Double              'Runout Tolerance in inches ! Tolerance_OD as [0]
    ''' <summary>
    ''' Scalar Double that starts at 0 until set, so any division by it before assignment gives
    ''' Infinity or NaN rather than an exception.
    ''' </summary>
    Public Tolerance_OD As Double                          'Materials Constant for Single Helical Teeth
    Public Tolerance_Run(,) As Double            'Max Runout Size for DIN and AGMA
    Public Tolerance_Tct() As Double             'Tooth Thickness Tolerance for Diametral Pitch       ! Tolerance_OD as [0]
    Public Tolerance_Ttct() As Double
    Public ToothThicknessMax As Double                     'Max Allowable Tooth Thickness of Gear
    Public ToothThicknessMin As Double                     'Min Allowable Tooth Thickness of Gear
    Public TolFalphaT() As Double
    Public TolFfalphaT() As Double               'AGMA Pinion and Gear Accuracy Tolerance
    Public TolFHalphaT() As Double
    Public TolFbetaT() As Double                 'AGMA Pinion and Gear Accuracy Tolerance
    Public TolFfbetaT() As Double                'AGMA Pinion and Gear Accuracy Tolerance
    Public TolFHbetaT() As Double
    Public TolFisT() As Double
    Public TolFisTtt() As Double
    Public TolfptT() As Double
    Public TolFpT() As Double
    ''' <summary>
    ''' Defaults to False, so English units apply until this is set from rbMetric or from a
    ''' loaded file.
    ''' </summary>
    Public UnitsAreMetric As Boolean                       'Checks for Metric or English Units
    Public WholeDepth() As Double                'Whole Depth (Working Depth + Dedendum)
    ''' <summary>
    ''' Point is a structure, so assigning this field to or from a control's Location copies the
    ''' X and Y values. Later changes to one copy do not move the other.
    ''' </summary>
    Public StdLocation As System.Drawing.Point
    ''' <summary>
    ''' Integer default is 0, and the value is kept apart from ErrorMessages. The array's bound
    ''' and this count are separate values, and only code that updates both keeps them
    ''' consistent.
    ''' </summary>
    Public NrErrorMessages As Integer
    ''' <summary>
    ''' Nothing until sized with ReDim. ReDim Preserve keeps existing messages when the array
    ''' grows; a plain ReDim discards them.
    ''' </summary>
    Public ErrorMessages() As String        'Single string array

End Class
