/*
 * Gives SQL Server access to ETStopReason rows. Unlike the PLC data classes, it takes only a
 * connection string and sets no table name.
 */
using PelvoTro.Report5ElementC.Entitys.My;

using Mana.DBProxy.DBArmor;
using Mana.DBProxy;
namespace PelvoTro.Report5ElementC.Entitys
{
    public class DAStopReason : DbArmorBase<ETStopReason>
    {


        public DAStopReason(string pConnectionString)
            : base(SupportDb.SqlServer, pConnectionString)
        {
        }
        public override ETStopReason getEmptyData(object pCreaterType = null)
        {
            return new ETStopReason();
        }
    }
}
