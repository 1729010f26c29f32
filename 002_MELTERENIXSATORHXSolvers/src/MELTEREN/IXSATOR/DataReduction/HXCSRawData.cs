/*
 * Pairs one heat exchanger input set with its coil results, tagged with a data set name and point
 * index; DRTResultsTubeFin reads both halves when deriving air-side quantities.
 */
using MELTEREN.IXSATOR;
using MELTEREN.IXSATOR.HXSolvers;
namespace MELTEREN.IXSATOR.DataReduction
{
    public class HXCSRawData
    {
        public HXData InputData;
        public HXCoilResults OutputData;
        public int DataSetIndex;
        public int PointIndex;

        public string DataSetName;
        /// <summary>
        /// Only this constructor creates fresh empty input and result objects; the others store the
        /// given references, and no constructor sets DataSetIndex.
        /// </summary>
        public HXCSRawData()
        {
            InputData = new HXData();
            OutputData = new HXCoilResults();
        }
        public HXCSRawData(HXData indata, HXCoilResults outdata)
        {
            InputData = indata;
            OutputData = outdata;
        }
        public HXCSRawData(HXData indata, HXCoilResults outdata, string setname)
        {
            InputData = indata;
            OutputData = outdata;
            DataSetName = setname;
        }
        public HXCSRawData(HXData indata, HXCoilResults outdata, string setname, int pointindex)
        {
            InputData = indata;
            OutputData = outdata;
            DataSetName = setname;
            PointIndex = pointindex;
        }
    }
    
    
}
