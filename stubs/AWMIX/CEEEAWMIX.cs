// Stands in for the native AWMIX ammonia-water property library that CEEEAWMIX loads at run time
// (mAWMixHandle, mLibraryPath). No such library ships, so the calls report it as not loaded
// through CEEEAWMIX's own error path (ErrorCode, Message, BRITERIOPropsException). Linked into
// MELTEREN.Fluids.
namespace MELTEREN.Fluids
{
    using System;
    using MELTEREN.Units;

    public partial class CEEEAWMIX
    {
        public void CCONST(double z, ValueType pc, ValueType rhoc, ValueType tc, ValueType hc, UnitSystem eUnits)
        {
            this.mCurrentCall = "CCONST";
            this.mErrorCode = -1;
            this.mMessage = "The AWMIX ammonia-water library is not loaded";
            if (!this.mSuppressErrors)
            {
                throw new BRITERIOPropsException(this.mErrorCode, "AWMIX", this.mCurrentCall, this.mMessage,
                    BRITERIOPropsException.GetParameterList("z", z, "", 0.0));
            }
        }
    }
}
