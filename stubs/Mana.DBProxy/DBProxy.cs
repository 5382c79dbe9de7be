// Stand-in for the maker's data-access library Mana.DBProxy: entities mapped by attributes (DBTable,
// DBField, DBKey, DBCondition, ...) are read and written through System.Data.SqlClient with
// parameterised T-SQL. Written from the project's callers; only the members they use are here.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.Linq;
using System.Reflection;

namespace Mana.DBProxy
{
    public enum SupportDb { SqlServer }
    public enum CompareType { Equal, Between, SmallerEqual, Bigger, 相等 = Equal, 大于 = Bigger }
    public enum LogicType { 并且 }
    public enum EMSelectStatistics { el_avg, el_min }

    /// <summary>Default table of an entity class (second argument unused).</summary>
    [AttributeUsage(AttributeTargets.Class)]
    public class DBTableAttribute : Attribute
    {
        public readonly string mName;
        public DBTableAttribute(string pName, string pOther) { mName = pName; }
    }

    /// <summary>Marks a property as a column; only such properties are read and written.</summary>
    [AttributeUsage(AttributeTargets.Property)]
    public class DBFieldAttribute : Attribute
    {
        public int mLength, mDecimalPlace;
        public bool mAutoIdentity, mReadonly, mInsertonly, mAutoDefaultValue, mAllowNull = true;
        public string mDefaultValue;
        public DBFieldAttribute() { }
        public DBFieldAttribute(int pLength) { mLength = pLength; }
    }

    [AttributeUsage(AttributeTargets.Property)] public class DBKeyAttribute : Attribute { }
    [AttributeUsage(AttributeTargets.Property)] public class DBIndexAttribute : Attribute { }

    /// <summary>The property takes part in the named condition, compared with mCondition's value
    /// (Between: mCondition's value to mCondition2's, inclusive).</summary>
    [AttributeUsage(AttributeTargets.Property, AllowMultiple = true)]
    public class DBConditionAttribute : Attribute
    {
        public readonly string mName;
        public readonly CompareType mCompare;
        public DBConditionAttribute(string pName, CompareType pCompare = CompareType.Equal) { mName = pName; mCompare = pCompare; }
    }

    /// <summary>Default sort column of getListByCondition.</summary>
    [AttributeUsage(AttributeTargets.Property)]
    public class DBOrderAttribute : Attribute
    {
        public readonly bool mAscending;
        public DBOrderAttribute(bool pAscending) { mAscending = pAscending; }
    }

    /// <summary>Aggregate the column takes in statisticsToByCondition (second argument unused).</summary>
    [AttributeUsage(AttributeTargets.Property)]
    public class DBStatisticsAttribute : Attribute
    {
        public readonly EMSelectStatistics mType;
        public DBStatisticsAttribute(EMSelectStatistics pType, string pOther) { mType = pType; }
    }

    /// <summary>Column set by updateMultiValueByCondition with the same name.</summary>
    [AttributeUsage(AttributeTargets.Property)]
    public class DBUpdateMultiAttribute : Attribute
    {
        public readonly string mName;
        public DBUpdateMultiAttribute(string pName) { mName = pName; }
    }

    public class EntityBase
    {
        public Guid mGID;
        internal bool mChanged;
        /// <summary>Column values as last read or written, so submit writes only what changed since.</summary>
        internal Dictionary<string, object> mStored;
        /// <summary>Marks the entity for the next submit.</summary>
        public void autoSetChanged() { mChanged = true; }
    }

    public class DBList<T> : List<T> where T : EntityBase
    {
        /// <summary>True while an item is marked by autoSetChanged.</summary>
        public bool submitRequird { get { return this.Any(e => e.mChanged); } }
        /// <summary>Clears the marks of the items left in the list.</summary>
        public void recycle() { foreach (T e in this) e.mChanged = false; }
    }
}

namespace Mana.DBProxy.DBArmor
{
    internal class Cond
    {
        public string Field; public CompareType Compare; public object From, To;
    }

    /// <summary>Data access for entities of T in one table (mTableName).</summary>
    public abstract class DbArmorBase<T> : IDisposable where T : EntityBase
    {
        public string mTableName, mConnectionString;
        public T mCondition, mCondition2, mDefaultData;
        public readonly DBFunctions<T> mFunctions;
        public readonly DBAgent<T> mDBAgent;
        public readonly DBStatisticsFunctions<T> mStatistics;
        internal readonly PropertyInfo[] mColumns;

        protected DbArmorBase(SupportDb pDb, string pConnectionString)
        {
            mConnectionString = pConnectionString;
            var table = (DBTableAttribute)Attribute.GetCustomAttribute(typeof(T), typeof(DBTableAttribute));
            mTableName = table != null ? table.mName : typeof(T).Name;
            mColumns = typeof(T).GetProperties().Where(p => Attr<DBFieldAttribute>(p) != null).ToArray();
            mFunctions = new DBFunctions<T>(this);
            mDBAgent = new DBAgent<T>(this);
            mStatistics = new DBStatisticsFunctions<T>(this);
            mDefaultData = getEmptyData();
            clearCondition();
        }

        public abstract T getEmptyData(object pCreaterType = null);

        public void clearCondition()
        {
            mCondition = getEmptyData();
            mCondition2 = getEmptyData();
            mDBAgent.mConditions.Clear();
            mDBAgent.mOrders.Clear();
        }

        public void insertAndSubmit(T pData) { Write(pData, true, false); }
        public void insertAllAndSubmit(List<T> pList) { foreach (T e in pList) Write(e, true, false); }
        public void updateAllAndSubmit(List<T> pList) { foreach (T e in pList) Write(e, false, false); }

        /// <summary>Writes the entities marked by autoSetChanged (their changed columns, by key) and clears the marks.</summary>
        public void submit(List<T> pList)
        {
            foreach (T e in pList.Where(x => x.mChanged)) { Write(e, false, true); e.mChanged = false; }
        }

        public void Dispose() { }

        internal static TA Attr<TA>(PropertyInfo p) where TA : Attribute
        {
            return (TA)p.GetCustomAttributes(typeof(TA), false).FirstOrDefault();
        }

        internal static string P(SqlCommand pCmd, object pValue)
        {
            var prm = new SqlParameter("@p" + pCmd.Parameters.Count, pValue ?? DBNull.Value);
            if (pValue is DateTime) prm.SqlDbType = SqlDbType.DateTime;
            pCmd.Parameters.Add(prm);
            return prm.ParameterName;
        }

        /// <summary>The properties of T in the named condition, with mCondition's and mCondition2's values.</summary>
        internal List<Cond> Named(string pName)
        {
            var list = (from p in typeof(T).GetProperties()
                        from DBConditionAttribute a in p.GetCustomAttributes(typeof(DBConditionAttribute), false)
                        where a.mName == pName
                        select new Cond { Field = p.Name, Compare = a.mCompare, From = p.GetValue(mCondition), To = p.GetValue(mCondition2) }).ToList();
            if (list.Count == 0) throw new ArgumentException("No condition named '" + pName + "' on " + typeof(T).Name);
            return list;
        }

        internal static string Where(SqlCommand pCmd, List<Cond> pConds)
        {
            if (pConds.Count == 0) return "";
            return " WHERE " + string.Join(" AND ", pConds.Select(c =>
                c.Compare == CompareType.Between ? "[" + c.Field + "] BETWEEN " + P(pCmd, c.From) + " AND " + P(pCmd, c.To)
                : "[" + c.Field + "] " + (c.Compare == CompareType.SmallerEqual ? "<=" : c.Compare == CompareType.Bigger ? ">" : "=") + " " + P(pCmd, c.From)));
        }

        internal object Run(SqlCommand pCmd, string pSql, bool pScalar)
        {
            using (var con = new SqlConnection(mConnectionString))
            using (pCmd)
            {
                con.Open();
                pCmd.Connection = con;
                pCmd.CommandText = pSql;
                return pScalar ? pCmd.ExecuteScalar() : pCmd.ExecuteNonQuery();
            }
        }

        internal List<T> Select(List<Cond> pConds, List<string> pOrders, bool pTop1)
        {
            var cmd = new SqlCommand();
            string sql = "SELECT " + (pTop1 ? "TOP 1 " : "") + string.Join(", ", mColumns.Select(c => "[" + c.Name + "]"))
                + " FROM [" + mTableName + "]" + Where(cmd, pConds)
                + (pOrders.Count > 0 ? " ORDER BY " + string.Join(", ", pOrders) : "");
            var result = new List<T>();
            using (var con = new SqlConnection(mConnectionString))
            using (cmd)
            {
                con.Open();
                cmd.Connection = con;
                cmd.CommandText = sql;
                using (var r = cmd.ExecuteReader())
                    while (r.Read())
                    {
                        T e = getEmptyData();
                        for (int i = 0; i < mColumns.Length; i++)
                            mColumns[i].SetValue(e, Convert(r.GetValue(i), mColumns[i].PropertyType));
                        Stored(e);
                        result.Add(e);
                    }
            }
            return result;
        }

        static object Convert(object pValue, Type pType)
        {
            if (pValue == null || pValue is DBNull) return pType.IsValueType ? Activator.CreateInstance(pType) : null;
            if (pType == typeof(Guid)) return pValue is Guid ? pValue : new Guid(pValue.ToString());
            return System.Convert.ChangeType(pValue, pType, CultureInfo.InvariantCulture);
        }

        void Stored(T pData) { pData.mStored = mColumns.ToDictionary(c => c.Name, c => c.GetValue(pData)); }

        /// <summary>INSERT (without identity/read-only columns, reading the identity back) or UPDATE by
        /// the DBKey columns (without key/read-only/insert-only columns; only changed ones if pChangedOnly).</summary>
        void Write(T pData, bool pInsert, bool pChangedOnly)
        {
            var cmd = new SqlCommand();
            if (pInsert)
            {
                var cols = mColumns.Where(c => !Attr<DBFieldAttribute>(c).mAutoIdentity && !Attr<DBFieldAttribute>(c).mReadonly).ToList();
                string values = string.Join(", ", cols.Select(c => P(cmd, c.GetValue(pData))));
                object id = Run(cmd, "INSERT INTO [" + mTableName + "] (" + string.Join(", ", cols.Select(c => "[" + c.Name + "]"))
                    + ") VALUES (" + values + "); SELECT CAST(SCOPE_IDENTITY() AS int)", true);
                PropertyInfo identity = mColumns.FirstOrDefault(c => Attr<DBFieldAttribute>(c).mAutoIdentity);
                if (identity != null && id != null && !(id is DBNull)) identity.SetValue(pData, Convert(id, identity.PropertyType));
            }
            else
            {
                var keys = mColumns.Where(c => Attr<DBKeyAttribute>(c) != null).ToList();
                var cols = mColumns.Where(c => Attr<DBKeyAttribute>(c) == null && !Attr<DBFieldAttribute>(c).mReadonly && !Attr<DBFieldAttribute>(c).mInsertonly
                    && !(pChangedOnly && pData.mStored != null && Equals(pData.mStored[c.Name], c.GetValue(pData)))).ToList();
                if (keys.Count == 0) throw new InvalidOperationException(typeof(T).Name + " has no DBKey column");
                if (cols.Count == 0) return;
                string set = string.Join(", ", cols.Select(c => "[" + c.Name + "] = " + P(cmd, c.GetValue(pData))));
                Run(cmd, "UPDATE [" + mTableName + "] SET " + set + Where(cmd, keys.Select(k => new Cond { Field = k.Name, From = k.GetValue(pData) }).ToList()), false);
            }
            Stored(pData);
        }
    }

    public class DBFunctions<T> where T : EntityBase
    {
        readonly DbArmorBase<T> o;
        internal DBFunctions(DbArmorBase<T> pOwner) { o = pOwner; }

        /// <summary>Rows where the named condition holds, ordered by the DBOrder columns.</summary>
        public List<T> getListByCondition(string pName)
        {
            var orders = o.mColumns.Where(c => DbArmorBase<T>.Attr<DBOrderAttribute>(c) != null)
                .Select(c => "[" + c.Name + "]" + (DbArmorBase<T>.Attr<DBOrderAttribute>(c).mAscending ? " ASC" : " DESC")).ToList();
            return o.Select(o.Named(pName), orders, false);
        }

        public bool existByCondition(string pName)
        {
            var cmd = new SqlCommand();
            string where = DbArmorBase<T>.Where(cmd, o.Named(pName));
            return System.Convert.ToInt64(o.Run(cmd, "SELECT COUNT(*) FROM [" + o.mTableName + "]" + where, true)) > 0;
        }

        public void deleteByCondition(string pName)
        {
            var cmd = new SqlCommand();
            string where = DbArmorBase<T>.Where(cmd, o.Named(pName));
            o.Run(cmd, "DELETE FROM [" + o.mTableName + "]" + where, false);
        }

        /// <summary>Sets the DBUpdateMulti(pName) columns to mDefaultData's values where condition pName holds.</summary>
        public void updateMultiValueByCondition(string pName)
        {
            var cmd = new SqlCommand();
            var cols = o.mColumns.Where(c => DbArmorBase<T>.Attr<DBUpdateMultiAttribute>(c) != null && DbArmorBase<T>.Attr<DBUpdateMultiAttribute>(c).mName == pName).ToList();
            if (cols.Count == 0) throw new ArgumentException("No DBUpdateMulti column named '" + pName + "' on " + typeof(T).Name);
            string set = string.Join(", ", cols.Select(c => "[" + c.Name + "] = " + DbArmorBase<T>.P(cmd, c.GetValue(o.mDefaultData))));
            o.Run(cmd, "UPDATE [" + o.mTableName + "] SET " + set + DbArmorBase<T>.Where(cmd, o.Named(pName)), false);
        }

        /// <summary>First row by the conditions and order added through mDBAgent, or null (arguments unused).</summary>
        public T getOneByCondition(string pName, string pOther)
        {
            return o.Select(o.mDBAgent.mConditions, o.mDBAgent.mOrders, true).FirstOrDefault();
        }

        /// <summary>Rows by the conditions and order added through mDBAgent.</summary>
        public DBList<T> getDBListByOuterCondition()
        {
            var list = new DBList<T>();
            list.AddRange(o.Select(o.mDBAgent.mConditions, o.mDBAgent.mOrders, false));
            return list;
        }
    }

    /// <summary>Conditions and order given by field name (all ANDed), and table commands.</summary>
    public class DBAgent<T> where T : EntityBase
    {
        readonly DbArmorBase<T> o;
        internal readonly List<Cond> mConditions = new List<Cond>();
        internal readonly List<string> mOrders = new List<string>();
        internal DBAgent(DbArmorBase<T> pOwner) { o = pOwner; }

        public void addCondition2(string pField, CompareType pCompare, object pValue, string pOther)
        {
            mConditions.Add(new Cond { Field = pField, Compare = pCompare, From = pValue });
        }

        /// <summary>pField between pFrom and pTo, inclusive (the last argument is unused).</summary>
        public void addBetweenCondition3(string pField, object pFrom, object pTo, LogicType pLogic, bool pOther)
        {
            mConditions.Add(new Cond { Field = pField, Compare = CompareType.Between, From = pFrom, To = pTo });
        }

        public void addOrder(string pField, bool pAscending) { mOrders.Add("[" + pField + "]" + (pAscending ? " ASC" : " DESC")); }
        public void clearOrder() { mOrders.Clear(); }
        public void TruncateTable(string pTable) { o.Run(new SqlCommand(), "TRUNCATE TABLE [" + pTable + "]", false); }
    }

    public class DBStatisticsFunctions<T> where T : EntityBase
    {
        readonly DbArmorBase<T> o;
        internal DBStatisticsFunctions(DbArmorBase<T> pOwner) { o = pOwner; }

        /// <summary>INSERT INTO pTargetTable (the DBStatistics columns) the aggregates of this table's rows
        /// where condition pName holds (second argument unused).</summary>
        public void statisticsToByCondition(string pTargetTable, string pOther, string pName)
        {
            var cmd = new SqlCommand();
            var cols = o.mColumns.Where(c => DbArmorBase<T>.Attr<DBStatisticsAttribute>(c) != null).ToList();
            string aggregates = string.Join(", ", cols.Select(c =>
                (DbArmorBase<T>.Attr<DBStatisticsAttribute>(c).mType == EMSelectStatistics.el_avg ? "AVG" : "MIN") + "([" + c.Name + "])"));
            o.Run(cmd, "INSERT INTO [" + pTargetTable + "] (" + string.Join(", ", cols.Select(c => "[" + c.Name + "]")) + ") SELECT "
                + aggregates + " FROM [" + o.mTableName + "]" + DbArmorBase<T>.Where(cmd, o.Named(pName)), false);
        }
    }
}
