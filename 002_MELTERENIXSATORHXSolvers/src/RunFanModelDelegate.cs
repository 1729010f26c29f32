namespace MELTEREN.IXSATOR.HXSolvers
{
    //Signiture of the method that runs the models of both fan and air flow method
    public delegate bool RunFanModelDelegate( 
            double airFlowRate, 
            ref double fanPressureDrop, 
            ref double fanPower);   
}
