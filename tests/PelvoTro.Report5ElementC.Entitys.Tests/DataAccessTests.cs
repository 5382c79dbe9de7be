/*
 * Integration tests that run the entity library's data-access classes against a real SQL Server
 * database and check the results with raw queries. The constructor empties the raw, statistics and
 * stop-reason tables before each test. The assembly attribute turns off parallel runs so that
 * tests sharing these tables don't interleave. Reading writes rows through the line-2 data-access
 * class, and Sql reads single values back.
 */
using System;
using System.Data.SqlClient;
using PelvoTro.Report5ElementC.Entitys;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace PelvoTro.Report5ElementC.Entitys.Tests
{
    /// <summary>
    /// The entity library's data-access classes through the data-access stand-in, against the SQL
    /// Server stand-in that tests/run starts (its own database, EntitysTests).
    /// </summary>
    public class DataAccessTests
    {
        /// <summary>
        /// The helper queries and every data-access object built here use this same string.
        /// </summary>
        const string Db = "Data Source=127.0.0.1,14331;Initial Catalog=EntitysTests;User ID=sa;Password=report5";
        /// <summary>
        /// A fixed reference time; every reading is placed at an offset from it.
        /// </summary>
        static readonly DateTime Day = new DateTime(2026, 3, 2, 8, 0, 0);

        public DataAccessTests()
        {
            // xUnit creates a new instance for each test, so each test starts with empty tables.
            Sql("DELETE FROM PMAII_PLC2_Data; DELETE FROM PMAII_PLC2_Data_Statistics; DELETE FROM StopReason");
        }

        static object Sql(string text, params object[] values)
        {
            using (var connection = new SqlConnection(Db))
            using (var command = new SqlCommand(text, connection))
            {
                for (int i = 0; i < values.Length; i++) command.Parameters.AddWithValue("@p" + i, values[i]);
                connection.Open();
                return command.ExecuteScalar();
            }
        }

        /// <summary>
        /// The screw speed is held fixed, so only the time and the throughput differ between
        /// readings.
        /// </summary>
        static void Reading(DateTime time, float throughput)
        {
            using (var data = new DAPMAII_PLC_Data(2, Db))
                data.insertAndSubmit(new ETPMAII_PLC_Data { fActualThroughput = throughput, fScrewSpeed = 10, fSaveTime = time });
        }

        [Fact]
        public void StatisticsRollsARangeUpOnceAndMarksIt()
        {
            Reading(Day, 100);
            Reading(Day.AddMinutes(10), 300);
            Reading(Day.AddMinutes(30), 900); // the next range's first reading
            using (var statistics = new DAPMAII_PLC_Data_Statistics(2, Db))
            {
                statistics.statistics(Day, Day.AddMinutes(30));
                statistics.statistics(Day, Day.AddMinutes(30));
            }

            // The second call over the same range adds no row. The two in-range readings average
            // to (100+300)/2 = 200, stamped at the range start. The reading at the range end is
            // neither included nor marked.
            Assert.Equal(1, Convert.ToInt32(Sql("SELECT COUNT(*) FROM PMAII_PLC2_Data_Statistics")));
            Assert.Equal(200.0, Convert.ToDouble(Sql("SELECT fActualThroughput FROM PMAII_PLC2_Data_Statistics")));
            Assert.Equal(Day, Convert.ToDateTime(Sql("SELECT fSaveTime FROM PMAII_PLC2_Data_Statistics")));
            Assert.Equal(2, Convert.ToInt32(Sql("SELECT COUNT(*) FROM PMAII_PLC2_Data WHERE fStatistics = @p0", true)));

            // Made from the table's name, it rolls up the raw table of the same line.
            using (var statistics = new DAPMAII_PLC_Data_Statistics("PMAII_PLC2_Data_Statistics", Db))
                statistics.statistics(Day.AddMinutes(30), Day.AddMinutes(60));
            // Only the reading at the 30-minute mark falls in this range, so the average is 900.
            Assert.Equal(900.0, Convert.ToDouble(Sql("SELECT fActualThroughput FROM PMAII_PLC2_Data_Statistics WHERE fSaveTime = @p0", Day.AddMinutes(30))));
        }

        [Fact]
        public void NamedConditionsSelectWhatTheySay()
        {
            using (var reasons = new DAStopReason(Db))
            {
                reasons.insertAllAndSubmit(new System.Collections.Generic.List<ETStopReason> {
                    new ETStopReason(2, 20260302) { fMinutes = 5 }, new ETStopReason(2, 20260303), new ETStopReason(3, 20260302) });
                reasons.mCondition.fPLCNum = 2;
                reasons.mCondition.fReportDay = 20260302;
                var day = reasons.mFunctions.getListByCondition("DayByOnePLC");
                Assert.Equal(5, Assert.Single(day).fMinutes);
            }

            // The readings fall one second before the one-year cutoff, exactly on it, and at the
            // reference time. The check expects the first remaining row to be the latest reading.
            Reading(Day.AddYears(-1).AddSeconds(-1), 1);
            Reading(Day.AddYears(-1), 1);
            Reading(Day, 1);
            using (var data = new DAPMAII_PLC_Data(2, Db))
            {
                data.mCondition.fSaveTime = Day.AddYears(-1);
                data.mFunctions.deleteByCondition("clearHistory");
            }
            Assert.Equal(Day, Convert.ToDateTime(Sql("SELECT fSaveTime FROM PMAII_PLC2_Data")));
        }
    }
}
