/*
 * Maps one row of a PLC data table: four averaged process readings, a save time, two "already
 * counted" flags and an identity key, plus two properties with no DB attributes. Named condition
 * sets tie several columns together, so a query by "fStatistics" or "StopReasonStatistics" checks
 * more than one column at once.
 */
using System;

using PelvoTro.Report5ElementC.Entitys.My;

using Mana.DBProxy.DBArmor;
using Mana.DBProxy;
using System.ComponentModel;
namespace PelvoTro.Report5ElementC.Entitys
{
    [DBTable("PMAII_PLC1_Data", "")]
    public class ETPMAII_PLC_Data:EntityBase
    {
        private float _fActualThroughput;

        /// <summary>
        /// All four readings use el_avg, so an aggregated row holds their mean.
        /// </summary>
        [DBField(mDecimalPlace = 2), DBStatistics(EMSelectStatistics.el_avg, "")] [DisplayName("实时产量")]
        public float fActualThroughput
        {
            get { return _fActualThroughput; }
            set { _fActualThroughput = value; }
        }
        private float _fScrewSpeed;

[DBField(mDecimalPlace=0), DBStatistics(EMSelectStatistics.el_avg,"")] [DisplayName("挤出机转速")]
        public float fScrewSpeed
        {
            get { return _fScrewSpeed; }
            set { _fScrewSpeed = value; }
        }
        private float _fDriveTorque;

        [DBStatistics(EMSelectStatistics.el_avg, ""), DBField(mDecimalPlace = 0)] [DisplayName("扭矩")]
        public float fDriveTorque
        {
            get { return _fDriveTorque; }
            set { _fDriveTorque = value; }
        }
        private float _fExtruderVacuum;
        [DBField(mDecimalPlace = 2), DBStatistics(EMSelectStatistics.el_avg, "")] [DisplayName("真空度")]
        public float fExtruderVacuum
        {
            get { return _fExtruderVacuum; }
            set { _fExtruderVacuum = value; }
        }
        private DateTime _fSaveTime;

        /// <summary>
        /// In the "fStatistics" set the save time is a Between range, joined with the fStatistics
        /// flag. el_min gives an aggregated row the earliest save time. "clearHistory" selects rows
        /// saved at or before a cutoff. The value is marked insert-only and may not be null.
        /// </summary>
        [DBCondition("fSaveTime", CompareType.Between), DBCondition("fStatistics", CompareType.Between), DBStatistics(EMSelectStatistics.el_min, ""), DBOrder(true),DBIndex, DBCondition("clearHistory", CompareType.SmallerEqual)] [DBFieldAttribute(mAutoDefaultValue = true, mAllowNull = false, mInsertonly = true)][DisplayName("保存时间")]
        public DateTime fSaveTime
        {
            get { return _fSaveTime; }
            set { _fSaveTime = value; }
        }
        private bool _fStatistics;
        /// <summary>
        /// The property is virtual so the statistics entity can redeclare it. DBUpdateMulti lets
        /// updateMultiValueByCondition set it on the matched rows.
        /// </summary>
        [DBUpdateMulti("fStatistics"), DBFieldAttribute(mDefaultValue = "0"), DBCondition("fStatistics")] [DisplayName("已统计")]
        public virtual bool fStatistics
        {
            get { return _fStatistics; }
            set { _fStatistics = value; }
        }
        private bool _fStopReasonStatistics;
        /// <summary>
        /// "StopReasonStatistics" pairs this flag, compared with Bigger, with the Equal condition
        /// on fID in one named set.
        /// </summary>
        [DBUpdateMulti("fStopReasonStatistics"), DBFieldAttribute(mDefaultValue = "0"), DBCondition("fStopReasonStatistics"), DBCondition("StopReasonStatistics", CompareType.Bigger)] [DisplayName("已统计停车")]
        public virtual bool fStopReasonStatistics
        {
            get { return _fStopReasonStatistics; }
            set { _fStopReasonStatistics = value; }
        }
        private int _fID;
        [DBKey, DBFieldAttribute(mAutoIdentity = true, mReadonly = true), DBCondition("StopReasonStatistics", CompareType.Equal)]
        public int fID
        {
            get { return _fID; }
            set { _fID = value; }
        }
        /// <summary>
        /// These two properties carry no DB attributes, unlike the columns above.
        /// </summary>
        private int _mStopSecond;
        public int mStopSecond
        {
            get { return _mStopSecond; }
            set { _mStopSecond = value; }
        }
        private bool _mShowStopSecond;
        public bool mShowStopSecond
        {
            get { return _mShowStopSecond; }
            set { _mShowStopSecond = value; }
        }

        public ETPMAII_PLC_Data()
        {

        }
    }
}
