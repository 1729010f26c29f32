''' <summary>
''' Operating modes of CDCoilInputs.SolverMode (CoilDesigner.CDSolveCoilSI): 1 single pass at the given
''' refrigerant flow, 2 flow iterated to the superheat SatDelta, 3 flow iterated to the outlet
''' temperature T_refout, 4 standard evaporator solve from SCT, Subcooling and SETemp.
''' </summary>
Public Enum CDSolverMode
    FIXEDFLOW = 1
    SATDELTA = 2
    TREFOUT = 3
    STDSLV = 4
End Enum

''' <summary>
''' Glycol lists of FluidDensity (modCalcs), numbered as the fluid types of modCalcsPlus.
''' </summary>
Module modFluidLists
    Public Const eEthylene As Integer = ETHYLENE
    Public Const ePropylene As Integer = PROPYLENE
End Module
