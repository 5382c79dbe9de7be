/*
 * Gives SQL Server access to ETPMAII_PLC_Data rows in one table, which is named either directly or
 * from a numeric index.
 */
using System;
using PelvoTro.Report5ElementC.Entitys.My;

using Mana.DBProxy.DBArmor;
using Mana.DBProxy;
namespace PelvoTro.Report5ElementC.Entitys
{
    public class DAPMAII_PLC_Data : DbArmorBase<ETPMAII_PLC_Data>
    {


        public DAPMAII_PLC_Data(string pTableName, string pConnectionString)
            : base(SupportDb.SqlServer, pConnectionString)
        {
            mTableName = pTableName;
        }
        public DAPMAII_PLC_Data(int pTableIndex, string pConnectionString)
            : base(SupportDb.SqlServer, pConnectionString)
        {
            // Index 3 yields PMAII_PLC3_Data, so this one class can serve every numbered PLC
            // table.
            mTableName = String.Format("PMAII_PLC{0}_Data", pTableIndex);
        }

        /// <summary>
        /// pCreaterType is ignored.
        /// </summary>
        public override ETPMAII_PLC_Data getEmptyData(object pCreaterType = null)
        {
            return new ETPMAII_PLC_Data();
        }
    }
}
