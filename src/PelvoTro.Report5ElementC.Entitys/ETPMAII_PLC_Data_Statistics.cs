/*
 * Reuses the PLC row layout for statistics tables. Both flags are redeclared with their own
 * backing fields and without the base's DB attributes, so these overrides never touch the base
 * fields.
 */
using PelvoTro.Report5ElementC.Entitys.My;

using Mana.DBProxy.DBArmor;
using Mana.DBProxy;
namespace PelvoTro.Report5ElementC.Entitys
{
    public class ETPMAII_PLC_Data_Statistics : ETPMAII_PLC_Data
    {
        private bool _fStatistics;
        public override bool fStatistics
        {
            get { return _fStatistics; }
            set { _fStatistics = value; }
        }
        private bool _fStopReasonStatistics;
        public override bool fStopReasonStatistics
        {
            get { return _fStopReasonStatistics; }
            set { _fStopReasonStatistics = value; }
        }

        public ETPMAII_PLC_Data_Statistics()
        {
        }
    }
}
