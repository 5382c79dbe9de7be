/*
 * Rolls raw PLC rows up into a numbered statistics table. statistics() opens the raw table with
 * the same index, aggregates its unflagged rows in a time range into this table, and then flags
 * those rows.
 */
using System;
using PelvoTro.Report5ElementC.Entitys.My;

using Mana.DBProxy.DBArmor;
using Mana.DBProxy;
namespace PelvoTro.Report5ElementC.Entitys
{
    public class DAPMAII_PLC_Data_Statistics : DbArmorBase<ETPMAII_PLC_Data_Statistics>
    {
        public int _TableIndex;

        public DAPMAII_PLC_Data_Statistics(string pTableName, string pConnectionString)
            : base(SupportDb.SqlServer, pConnectionString)
        {
            mTableName = pTableName;
            // The index is read back from a name of the form PMAII_PLC{index}_Data_Statistics.
            int.TryParse(pTableName.Replace("PMAII_PLC", "").Replace("_Data_Statistics", ""), out _TableIndex);
        }
        public DAPMAII_PLC_Data_Statistics(int pTableIndex, string pConnectionString)
            : base(SupportDb.SqlServer, pConnectionString)
        {
            mTableName = String.Format("PMAII_PLC{0}_Data_Statistics", pTableIndex);
            _TableIndex = pTableIndex;
        }

        public override ETPMAII_PLC_Data_Statistics getEmptyData(object pCreaterType = null)
        {
            return new ETPMAII_PLC_Data_Statistics();
        }

        public void statistics(DateTime pBeginTime, DateTime pEndTime)
        {
            using (DAPMAII_PLC_Data data = new DAPMAII_PLC_Data(_TableIndex, mConnectionString))
            {
                data.mCondition.fSaveTime = pBeginTime;
                // Pulling the end back one second makes a range of 08:00 to 09:00 cover rows saved
                // from 08:00:00 through 08:59:59, so it does not overlap the next run's range.
                data.mCondition2.fSaveTime = pEndTime.AddSeconds(-1);
                data.mCondition.fStatistics = false;
                if (data.mFunctions.existByCondition("fStatistics"))
                {
                    // The aggregation has to come first, because once the update sets fStatistics
                    // to true the same rows no longer match the condition.
                    data.mStatistics.statisticsToByCondition(mTableName, "", "fStatistics");
                    data.mDefaultData.fStatistics = true;
                    data.mFunctions.updateMultiValueByCondition("fStatistics");
                }
            }
        }
    }
}
