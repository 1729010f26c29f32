Option Strict Off
Option Explicit On

''' <summary>
''' Native entry points: the HDPsyTech psychrometric library (IP units: °F, grains of moisture per
''' pound of dry air, feet, in. Hg for barometric and psia for atmospheric pressure; the same
''' entries ConfigPrice declares in modGlobal) and the CoilPC water-coil engine that rates .cpc coils.
''' </summary>
Friend Class NativeMethods
    Declare Function HDBarometricPressure Lib "HDPsyTech.DLL" Alias "HDBAROMETRICPRESSURE" (ByVal Altitude As Double) As Double
    Declare Function HDAtmosphericPressure Lib "HDPsyTech.DLL" Alias "HDATMOSPHERICPRESSURE" (ByVal Altitude As Double) As Double
    Declare Function HDAltitude_AP Lib "HDPsyTech.DLL" Alias "HDALTITUDE_AP" (ByVal AtmosphericPressure As Double) As Double
    Declare Function HDAltitude_BP Lib "HDPsyTech.DLL" Alias "HDALTITUDE_BP" (ByVal BarometricPressure As Double) As Double
    Declare Function HDHumidityRatio_DB_WB Lib "HDPsyTech.DLL" Alias "HDHUMIDITYRATIO_DB_WB" (ByVal DryBulb As Double, ByVal WetBulb As Double, ByVal Altitude As Double) As Double
    Declare Function HDWetBulb Lib "HDPsyTech.DLL" Alias "HDWETBULB" (ByVal DryBulb As Double, ByVal HumidityRatio As Double, ByVal Altitude As Double) As Double
    Declare Function HDDewPoint Lib "HDPsyTech.DLL" Alias "HDDEWPOINT" (ByVal HumidityRatio As Double, ByVal Altitude As Double) As Double

    ''' <summary>
    ''' Rates the coil in scratch.cpc (current directory). Inputs: face velocity (fpm), EDB, EWB (°F),
    ''' barometric pressure (in. Hg), adjusted load (Btu/h), rows (-1 all), FPI, EWT (°F), fluid
    ''' temperature difference (°F, 0 = use flow), flow (GPM, 0 = use difference), fluid (1 water,
    ''' 3 propylene, 4 ethylene) and glycol fraction. Outputs: total and sensible load (Btu/h), APD
    ''' (in. wg), WPD (ft wg), LDB, LWB, LWT (°F) and an error code (0 = rated).
    ''' </summary>
    Declare Sub RunWaterCoil_IP Lib "CoilPC.DLL" Alias "RUNWATERCOIL_IP" (ByRef FaceVelocity As Double, ByRef EDB As Double, ByRef EWB As Double, ByRef BP As Double,
        ByRef AdjTLD As Double, ByRef RowsDeep As Double, ByRef FinsPerInch As Double, ByRef EWT As Double, ByRef LWT As Double, ByRef Flow As Double,
        ByRef Fluid As Integer, ByRef FluidRatio As Double, ByRef TLD As Double, ByRef SLD As Double, ByRef APD As Double, ByRef WPD As Double,
        ByRef LDB As Double, ByRef LWB As Double, ByRef LWTOut As Double, ByRef ErrCode As Integer)
End Class
