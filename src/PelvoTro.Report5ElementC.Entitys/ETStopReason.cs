/*
 * Maps one stop-reason record for a PLC on a report day. It holds an identity key, the PLC number
 * and day that index and select it, and free-text columns for grade, campaign, date, time,
 * statuses, comments and produced or used quantities, plus a minute count. The records for one PLC
 * and day are fetched through the "DayByOnePLC" condition set.
 */
using PelvoTro.Report5ElementC.Entitys.My;

using Mana.DBProxy.DBArmor;
using Mana.DBProxy;
namespace PelvoTro.Report5ElementC.Entitys
{
    [DBTable("StopReason", "")]
    public class ETStopReason:EntityBase
    {
        /// <summary>
        /// The key is auto-identity, so its value comes from the database on insert.
        /// </summary>
        private int _fReasonID;
        [DBKey, DBField(mAutoIdentity = true)]
        public int fReasonID
        {
            get { return _fReasonID; }
            set { _fReasonID = value; }
        }
        private int _fPLCNum;
        /// <summary>
        /// fPLCNum and fReportDay together form the "DayByOnePLC" condition, and both columns are
        /// indexed.
        /// </summary>
        [DBCondition("DayByOnePLC"),DBField, DBIndex]
        public int fPLCNum
        {
            get { return _fPLCNum; }
            set { _fPLCNum = value; }
        }
        private int _fReportDay;
        [DBIndex, DBCondition("DayByOnePLC"), DBField]
        public int fReportDay
        {
            get { return _fReportDay; }
            set { _fReportDay = value; }
        }
        private string _fGrade;
        [DBField(50)]
        public string fGrade
        {
            get { return _fGrade; }
            set { _fGrade = value; }
        }
        private string _fCampaignNum;
        [DBField(20)]
        public string fCampaignNum
        {
            get { return _fCampaignNum; }
            set { _fCampaignNum = value; }
        }
        /// <summary>
        /// Date and time are string properties, not DateTime, and they carry no DBCondition, so
        /// they belong to no named query.
        /// </summary>
        private string _fDate;
        [DBField(20)]
        public string fDate
        {
            get { return _fDate; }
            set { _fDate = value; }
        }
        private string _fTime;
        [DBField(10)]
        public string fTime
        {
            get { return _fTime; }
            set { _fTime = value; }
        }
        /// <summary>
        /// fMinutes is the only numeric column among the descriptive fields.
        /// </summary>
        private int _fMinutes;
        [DBField]
        public int fMinutes
        {
            get { return _fMinutes; }
            set { _fMinutes = value; }
        }
        /// <summary>
        /// Three status strings sit side by side. Each string property stays null until it is set.
        /// </summary>
        private string _fStatus1;
        [DBField(50)]
        public string fStatus1
        {
            get { return _fStatus1; }
            set { _fStatus1 = value; }
        }
        private string _fStatus2;
        [DBField(50)]
        public string fStatus2
        {
            get { return _fStatus2; }
            set { _fStatus2 = value; }
        }
        private string _fStatus3;
        [DBField(50)]
        public string fStatus3
        {
            get { return _fStatus3; }
            set { _fStatus3 = value; }
        }
        private string _fComments;
        [DBField(100)]
        public string fComments
        {
            get { return _fComments; }
            set { _fComments = value; }
        }
        private string _fFGProduced;
        [DBField(50)]
        public string fFGProduced
        {
            get { return _fFGProduced; }
            set { _fFGProduced = value; }
        }
        /// <summary>
        /// The quantity columns are strings, so any number written to them is kept as text.
        /// </summary>
        private string _fFaultHandle;
        [DBField(50)]
        public string fFaultHandle
        {
            get { return _fFaultHandle; }
            set { _fFaultHandle = value; }
        }
        private string _fReworkProduced;
        [DBField(20)]
        public string fReworkProduced
        {
            get { return _fReworkProduced; }
            set { _fReworkProduced = value; }
        }
        private string _fScrapProduced;
        [DBField(20)]
        public string fScrapProduced
        {
            get { return _fScrapProduced; }
            set { _fScrapProduced = value; }
        }
        private string _fProcessReworkUsed;
        [DBField(20)]
        public string fProcessReworkUsed
        {
            get { return _fProcessReworkUsed; }
            set { _fProcessReworkUsed = value; }
        }
        private string _fStockReworkUsed;
        [DBField(20)]
        public string fStockReworkUsed
        {
            get { return _fStockReworkUsed; }
            set { _fStockReworkUsed = value; }
        }

        /// <summary>
        /// Fills only the two "DayByOnePLC" fields: pIndex becomes fPLCNum, and all other fields
        /// stay null or 0.
        /// </summary>
        public ETStopReason(int pIndex, int pReportDay)
        {
            this.fPLCNum = pIndex;
            this.fReportDay = pReportDay;
        }
        /// <summary>
        /// This parameterless form leaves fPLCNum and fReportDay at 0.
        /// </summary>
        public ETStopReason()
        {

        }
    }
}
