''' <summary>
''' Performance and configuration types of a unit's coils, with the values of the PERF_TYPE_* and CONFIG_*
''' constants in modGlobal (the configurator compares them with the same raw numbers).
''' </summary>
Public Enum CoolPerfType As Short
    None = PERF_TYPE_NONE
    Water = PERF_TYPE_COOLING
    Refrig = PERF_TYPE_DX
    ValveCv = PERF_TYPE_VALVE_PACKAGE
End Enum

Public Enum HeatPerfType As Short
    None = PERF_TYPE_NONE
    Water = PERF_TYPE_HEATING
    Steam = PERF_TYPE_STEAM
    Electric = PERF_TYPE_ELECTRIC_PSC
    VdiHeat = PERF_TYPE_ELECTRIC_ECM
End Enum

Public Enum ConfigType As Short
    TwoPipe = CONFIG_2_PIPE
    FourPipe = CONFIG_4_PIPE
    CoolOnly = CONFIG_COOLING_ONLY
    HeatOnly = CONFIG_HEATING_ONLY
    NoCoil = CONFIG_NO_COIL
    ValvePackage = CONFIG_VALVE_PACKAGE
End Enum

Public Enum PerformanceTypes As Short
    ValvePackage = PERF_TYPE_VALVE_PACKAGE
End Enum
