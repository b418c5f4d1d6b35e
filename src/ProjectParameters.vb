'If value of TypeCode = "pro" (professional version) then allow 8 DOF data input for ISO spiked tooth profile
'If value of TypeCode = "std" (standard version) then allow 5 DOF data input for ISO spiked tooth profile
Module ProjectParameters


    '     Gear.ini
    Public Structure GearDesc     '61
        ''' <summary>
        ''' GearDesc is a value type. Assigning it, or passing it ByVal, copies every field, and its
        ''' String fields start as Nothing.
        ''' </summary>
        Dim a As Double            'new 01-23-10                                                                '        2 public center distance
        Dim a_std As Double        'new 01-07-10                                                                '       New a std
        Dim b As Double                                                                                        '4
        Dim BHNCode1 As Integer                                                                                '        6 not used???    but withinn ReadGear1 and ReadGear2 as BHNCode1 & BHNCode2 
        Dim BHNCode2 As Integer                                                                                '        7 not used???
        Dim Conical As Boolean                                                                                 '8 
        Dim ConeDist As Double                                                                                 '9 cone distance,
        Dim Crowned As Boolean                                                                                 '10 
        Dim CutterTipRadius1 As Double                                                                         '11 depricated from gear.ini 11-24-2014
        Dim CutterTipRadius2 As Double                                                                         '12 depricated from gear.ini 11-24-2014
        Dim dw1 As Double                                                                                         '  15 working dia
        Dim E1 As Double         'Elastic modulus                                                                            '16 elastin modulus
        Dim E2 As Double       'Elastic modulus                                                                              '16 elastin modulus
        Dim HB1 As Integer                                                                                         ' 17 gear material index  HB1 is not used in Design
        Dim HB2 As Integer                                                                                                        '18 pinion material index
        Dim hao As Double     '     ReadGear                                                                                   ' 22 tooth addendum factor
        Dim MeshType As Integer '2/2015                                                                         '  19 gear type value = 1 internal gear value= 3 face gear,
        Dim GearType As Integer '6/2014                                                                         '  19 gear type value = 1 spur, = 2 helical, = 3 bevel, =4 spiral bevel, from Gear.ini parameter value read from GEAR Standard.xlsx GearDesignData cell (F5) 
        Dim LACR As Boolean                                                                                     '20 Land width back rim thickness from bottom of web to bottom of land,  Case hardened gears ISO 6336-5 and AGMA 2000 only
        Dim mF As Double                                                                                        ' 24 face width 
        Dim mG As Double  '     ReadGear                                                                                       ' 25 helix angle (radian)
        Dim mn_Module As Double '     ReadGear                                                                               ' 26 module
        Dim mnstub As Double                                                                                     ' 27 stub factor  (cage pitchl in AGMA gear box calcuations??)
        Dim omega1 As Double                                                                                '   28 pinion angular speed
        Dim P As Double          'DP                                                                                         '29
        Dim ProfileShift1 As Double      'ShiftPinion                                                                                   '30 not used ?????
        Dim ProfileShift2 As Double      'ShiftGear                                                                             '31 not used ?????
        Dim Quality As Integer                                                                                                   '32 b   gear standard number  Gear quality index of 3 to 10
        Dim Shaved1 As Boolean                                                                                               '33 shaved gear 1
        Dim Shaved2 As Boolean                                                                                               '34 shaved gear 2
        Dim Standard As Integer                                                                                           ' 35 gear standard number
        Dim Z1 As Integer                                                                                                        '38 pinion teeth
        Dim Z2 As Integer                                                                                                          '39 gear teeth
        Dim alpha_N As Double     '     ReadGear                                                                                   ' 41 alpha N, negative normal pressure angle_N radian 
        Dim alpha_Pt As Double  '     ReadGear                                                                                  '42 alpha PT,negative transverse pressure angle_t radian == _a_t negative transverse pressure angle radian, from Gear.ini parameter value read from GEAR Standard.xlsx GearDesignData cell (H4) British Rad
        Dim beta As Double  '     ReadGear                                                                                       '43 base helix angle,  beta_b radian    NEW   '7/2014 ' was Spiral Angle sent to Design from main sheet via Gear.ini analysis____ beta_bmb_b radian
        Dim beta_mb As Double                                                                                 '44 base spiral angle,_mb redundant with BetaBase as beta_mb radian
        Dim beta_r As Double  '     ReadGear                                                                                       '45 nose angle,  beta_r radian_r
        Dim mu1 As Double                                                                                         '   46 shaft angle,  pinion shaft angle?
        Dim mu2 As Double       'shaft angle                                                                                 '47
        Dim sigmaFP1 As Double                                                                                  '  48 pinion allowable bending stress = 1/mn_s 04-30-09 was HorsePowerG
        Dim sigmaFP2 As Double                                                                                   '49 gear allowable bending stress = 1/mn_s 04-30-09 was HorsePowerP
        Dim sigmaHP1 As Double                                                                                '50 gear AlLowable Contact Stress Number for gear material ,SC = allowable contact stress  (S c sHO)
        Dim sigmaHP2 As Double                                                                                   ' 51 pinion AlLowable Contact Stress Number for gear material,SC = allowable contact stress  (S c sHO)
        Dim SigmaS1 As Double                                                                                   ' 52 gear strength Static tension for gear material,sigmaS Allowable Static stress or Material Strength
        Dim SigmaS2 As Double                                                                                 '53 pinion strength Static tension for gear material,sigmaS Allowable Static stress or Material Strength
        Dim HPSTC As Boolean
        Dim ToothThinning As Double                                                                           '54 Tooth Thinning
        Dim AllowanceP As Double                                                                                     '55 Allowance of pinion for finised dimension
        Dim AllowanceG As Double                                                                                    '54Allowance of gea for finished dimension
        Dim HTTypeP As String
        Dim HTTypeG As String
		' C++ gear ini new variables 8/13/2015
		Dim Xo As Double 'Cutter tip dimension for hobbing from Duplex c 8/13/2015
  		Dim nc As Integer 'Cutter teeth for hobbing from Duplex c 8/13/2015
  		Dim ShaftAngle As Double 'From Duplex c 8/13/2015
  		Dim SpiralAngle As Double 'From Duplex c 8/13/2015
  		Dim Ybeta As Double 'From Duplex c 8/13/2015         ' spiral hook tooth geometry

    End Structure


    Public Structure GearMaterial
        ''' <summary>
        ''' The field order matches MaterialTable's columns, from Name through HTType.
        ''' </summary>
        Dim Name As String                                                                   ' README FROM AG STUB INPUT
        Dim HeatTreat As String
        Dim Yield As Double
        Dim Bend As Double
        Dim Contact As Double
        Dim CoreBHN As Integer
        Dim BHNCode As Integer
        Dim Elastic As Double
        Dim Poissons As Double
        Dim HTType As String
    End Structure

    '**************************************************************************
    'Project Parameters
    '************************************************************************** 
    Public comFolder As String


    Public GenIJ As Boolean = False
    Public DebugString As String = ""
    Public DebugStringA As String = ""
    Public First As Boolean = True
    Public SuppressPrint As Boolean = False
    Public IntExtTestValues As String = ""
    Public IntExtTestHeading As String = ""
    Public RegressionTest As Boolean = False
    Public RegressionFileDataInput As String                                                       ' regression test
    Public ReleaseVersion As String


    'Professional is a "pro" version and Standard is a "std" version
    Public TypeCode As String
    Public Const VersionDesign As String = "Version 2016-05-26"                                              '  design STANDARD  code PROFESSIOINAL
    Public Const VersionDimension As String = "Version 2015-11-26"                                      '  main  STANDARD    code PROFESSIOINAL
    Public Const VersionBevelDimension As String = "Version 2015-12-01"                                      '  BevelDimension
    Public Const VersionAnalysis As String = "Version 2016-04-28"                                  ' analysis READ_ME V007 AND OTHER ANALYSI ****


    Public DTrace As Boolean = True
    Public ShowReadMe As Boolean = False
    Public ResultsFile As String

    Public Const DesignDataFileID As String = "InputDataForGearDesign"
    Public Const AnalysisDataFileID As String = "InputDataForGearAnalysis"
    Public Const DimensionDataFileID As String = "InputDataForGearDimensions"
    Public Const MaterialDataFileID As String = "MaterialData"  'also see Computer and File folder????   This should become an INI file???
    ''' <summary>
    ''' This has two elements, bounds 0 and 1, matching the Pinion and Gear constants.
    ''' </summary>
    Public RadiusError(1) As Boolean

    ''' <summary>
    ''' This is pi / 180, so 30 degrees × DegToRad ≈ 0.5236 rad. RadToDeg is its reciprocal.
    ''' </summary>
    Public Const DegToRad As Double = 0.017453292519943295      'VR = .Reversion
    Public Const RadToDeg As Double = 57.29577951308232

    ''' <summary>
    ''' These are in degrees. Convert them before comparing with radian angles, e.g. 15 × DegToRad ≈
    ''' 0.2618 rad.
    ''' </summary>
    Public Const MinAllowPressAng As Double = 5.0
    Public Const MinRecPressAng As Double = 15.0

    Public Const MinPinionTeethCyl As Integer = 8
    Public Const MinPinionTeethBevel As Integer = 12
    Public Const MinPinionTeethSBev As Integer = 12

    ''' <summary>
    ''' Values 1 to 4 match the gear type codes listed for GearDesc.GearType. Since numbering starts
    ''' at 1, an Integer left at its default 0 matches no gear type.
    ''' </summary>
    Public Const Spur As Integer = 1
    Public Const Helical As Integer = 2
    Public Const Bevel As Integer = 3
    Public Const SpiralBevel As Integer = 4
    ''' <summary>
    ''' This is separate from GearDesc.GearType; assigning one does not update the other.
    ''' </summary>
    Public GearType As Integer

    ''' <summary>
    ''' Numbering starts at 1, so a standard number left at 0 matches none of these.
    ''' </summary>
    Public Const AGMA2000 As Integer = 1
    Public Const AGMA2015 As Integer = 2
    Public Const DIN3963 As Integer = 3
    Public Const ISO As Integer = 4

    Public Const InLbf As Integer = 1
    Public Const FtLbf As Integer = 2

    ''' <summary>
    ''' These are Short values 0 and 1, the same as the bounds of RadiusError.
    ''' </summary>
    Public Const Pinion As Short = 0
    Public Const Gear As Short = 1

    ''' <summary>
    ''' ExternalGearMesh is 0, so a MeshType that is never assigned reads as external.
    ''' </summary>
    Public Const InternalGearMesh2 As Integer = -1
    Public Const ExternalGearMesh As Integer = 0  '0
    Public Const InternalGearMesh As Integer = 1 ' 0.65 constant in AG, inv = 1 - 0.65
    Public Const RackMesh As Integer = 2
    Public Enum Mesh_Type
        External = ExternalGearMesh
        Internal = InternalGearMesh
    End Enum
    ''' <summary>
    ''' This is separate from GearDesc.MeshType; the two are not kept in step.
    ''' </summary>
    Public MeshType As Integer

    Public Const Finish As Integer = 0
    Public Const PreSkive As Integer = 1
    Public Const PreGrind As Integer = 2

    ''' <summary>
    ''' UnitsIn = 0 is the default of an unset Integer, so units that were never chosen read as
    ''' English.
    ''' </summary>
    Public Const UnitsIn As Integer = 0  '0
    Public Const UnitsMM As Integer = 1 '1

    Public Const UnitsInText As String = "English" '0
    Public Const UnitsMMText As String = "Metric"  ' 1

    Public ConvertUnits As Boolean

    Public BColorMM As Color = Color.Cyan
    Public BColorIn As Color = Color.Yellow


    '********************************************************************************
    'Gear.ini FILE
    '********************************************************************************
    Public File_LoadLifeInput As String = ""
    Public File_LoadLifeOutput As String = ""
    Public File_ini As String = "Gear.ini"

    ' dti constants
    Public MaxNoMaterials As Integer = 25
    ''' <summary>
    ''' This declares an upper bound, so the array holds MaxNoMaterials + 1 = 26 entries, indexed 0
    ''' to 25. Its size is set when the module initializes; changing MaxNoMaterials later does not
    ''' resize it.
    ''' </summary>
    Public MaterialData(MaxNoMaterials) As GearMaterial
    Public NrOfMaterials As Integer

    ''' <summary>
    ''' For metric, StressMult is 1, so N/sq-mm values pass through unchanged. StressMultInch is psi
    ''' per N/sq-mm, so 1000 N/sq-mm becomes 145,038 psi.
    ''' </summary>
    Public Const StressMultMm As Double = 1.0
    Public Const StressMultInch As Double = 145.038
    ''' <summary>
    ''' This starts at the metric value and must be switched together with the selected units.
    ''' </summary>
    Public StressMult As Double = StressMultMm
    'Multiply N/sq-mm by StressMult to convert to Psi

    Public Const PowerConst As Double = 1.34102209 'Multiply KW by PowerConst to obtain Hp
    ''' <summary>
    ''' With PowerConst, 75 kW × 1.34102209 ≈ 100.58 hp. With ForceConst, 1000 N becomes about 224.8
    ''' lb.
    ''' </summary>
    Public Const ForceConst As Double = 0.224808943 'Multiply Newton by ForceConst to obtain lb
    ''' <summary>
    ''' This is lb-in per N-m, so 100 N-m becomes about 885.07 lb-in.
    ''' </summary>
    Public Const TorqueConst As Double = 8.850745791 'Torque conversion 

    ''' <summary>
    ''' These are five values in descending order. They pair index for index with Hours, which also
    ''' has five elements (bounds 0 to 4).
    ''' </summary>
    Public DefaultHours() As Double = {100000.0, 50000.0, 25000.0, 10000.0, 5000.0}
    Public Hours(4) As Double

    ''' <summary>
    ''' The trailing backslash lets file names be appended directly.
    ''' </summary>
    Public DataFolder As String = "C:\Evneto\"
    Public TempPrintFile As String = "C:\Evneto\Temp\PrintTemp"
    Public MaterialDataFileName As String = "MaterialData.txt"
    Public MaterialTable(,) As String = {{"Select Material", "Heat Treat", "Yield", "Bend", "Contact", "CoreBHN", "KL1Code1", "Elastic", "Poisson's", "HT Type"}, _
                                         {"4140", "Thru harden to 280 BHN min    ", "707", "237", " 822", "265", "  0", "203400", "0.3", "T"}, _
                                         {"4150", "Thru harden to 300 BHN min    ", "771", "248", " 867", "300", "  0", "203400", "0.3", "T"}, _
                                         {"4340", "Thru harden to 320 BHN min    ", "837", "259", " 911", "320", "  0", "203400", "0.3", "T"}, _
                                         {"40Cr Ni Mo7", "Harden to 320 BHN min  ", "837", "259", " 911", "320", "  0", "203400", "0.3", "T"}, _
                                         {"4140", "Harden to 280 BHN & Nitride   ", "707", "254", "1075", "265", "200", "203400", "0.3", "N"}, _
                                         {"4340", "Harden to 320 BHN & Nitride   ", "837", "278", "1103", "320", "200", "203400", "0.3", "N"}, _
                                         {"40Cr Ni Mo7", "Harden to 320 BHN & Nitride", "837", "278", "1103", "320", "200", "203400", "0.3", "N"}, _
                                         {"4140", "Harden to 280 BHN & Induction,Type A", "707", "345", "1172", "265", "  0", "203400", "0.3", "I"}, _
                                         {"4340", "Harden to 320 BHN & Induction,Type A", "837", "357", "1207", "300", "  0", "203400", "0.3", "I"}, _
                                         {"40Cr Ni Mo7", "Harden to 320 BHN & Induction,Type A", "837", "357", "1207", "320", "  0", "203400", "0.3", "I"}, _
                                         {"8620", "Carb and Harden to 55 Rc      ", "707", "379", "1241", "265", "289", "203400", "0.3", "C"}, _
                                         {"4320", "Carb and Harden to 58 Rc      ", "803", "400", "1310", "300", "289", "203400", "0.3", "C"}, _
                                         {"17Cr Ni Mo7", "Carb and Harden to 58 Rc", "803", "400", "1310", "300", "289", "203400", "0.3", "C"}, _
                                         {"4820", "Carb and Harden to 60 Rc", "896", "414", "1379", "320", "289", "203400", "0.3", "C"}, _
                                         {"9310", "Carb and Harden to 60 Rc", "896", "422", "1413", "320", "289", "203400", "0.3", "C"}, _
                                         {"Nitralloy 135 M", "Harden to 300 BHN & Nitride", "771", "269", "1276", "300", "200", "203400", "0.3", "N"}, _
                                         {"#50 Cast Iron", "", "241", "110", "586", "250", "  0", "127553", "0.25", ""}, _
                                         {"DI 85-50-06", "Normalized", "379", "186", "552", "210", "  0", "162027", "0.3", ""}, _
                                         {"C83000 MN Bronze 4", "", "414", "193", "517", "225", "  0", "103421", "0.34", ""}, _
                                         {"C95400 AL Bronze 3 HT", "", "310", "159", "448", "190", "  0", "103421", "0.34", ""}}

    ''' <summary>
    ''' These run ascending, toward coarser teeth. Module and diametral pitch relate by m = 25.4 /
    ''' P, so P = 10 is m = 2.54. The two lists differ in length (28 against 24), so they are not
    ''' paired by index.
    ''' </summary>
    Public AllowableModules() As Double = {0.75, 0.8, 1.0, 1.25, 1.5, 1.75, 2.0, 2.25, 2.5, 2.75, 3.0, 3.5, _
                                        4.0, 4.5, 5.0, 6.0, 7.0, 8.0, 9.0, 10.0, 11.0, 12.0, 13.0, 14.0, _
                                        15, 16, 20, 25}

    ''' <summary>
    ''' These run descending, so like AllowableModules they go from fine to coarse teeth.
    ''' </summary>
    Public AllowableDPs() As Double = {32, 24, 20, 18, 16, 14, 12, 10, 9, 8, 7, 6.5, _
                                        6, 5, 4.5, 4, 3.5, 3, 2.5, 2, 1.75, 1.5, 1.25, 1}

    'Current Date
    Public CurrentDate As String

    Public DBG As Boolean = False
    ''' <summary>
    ''' This is evaluated once when the module initializes. CurrentDate has no value yet and
    ''' concatenates as an empty string, which gives C:\DebugData\BIJ.txt. Later assignments to
    ''' CurrentDate leave this path unchanged.
    ''' </summary>
    Public FilePathDebug As String = "C:\DebugData\" + CurrentDate + "BIJ.txt" ' external file name for debug data ' change 7-28-09
    Public FileDebug As Integer
    ''' <summary>
    ''' Like FilePathDebug, this is fixed at module initialization, before CurrentDate is assigned.
    ''' </summary>
    Public FilePathIJ As String = "C:\Evneto\Temp\" + "IJ_Test" + "_" + CurrentDate + ".txt"    'operational 7-17-09
    Public FileIj As Integer   'operational 7-17-09

    'data structures
    Public Dstr As String


End Module
