/*
 * Holds a user's name, password and three permission flags as a DB entity, and also implements
 * IIdentity, so code that expects an IIdentity can read the user's name.
 */
using System;
using PelvoTro.Report5ElementC.Entitys.My;

using Mana.DBProxy;
using Mana.DBProxy.DBArmor;
using System.Security.Principal;
using System.Security.Cryptography;

namespace PelvoTro.Report5ElementC.Entitys
{
    public class ETUser:EntityBase,IIdentity
    {
        /// <summary>
        /// The key has no backing field of its own: it reads and writes EntityBase.mGID, so setting
        /// either one changes both.
        /// </summary>
        [DBKey,DBField]
        public Guid fUserGID
        {
            get { return base.mGID; }
            set { base.mGID = value; }
        }
        private string _fUserName;
        [DBField]
        public string fUserName
        {
            get { return _fUserName; }
            set { _fUserName = value; }
        }
        private string _fPassword;
        /// <summary>
        /// Returns exactly what was assigned; nothing here transforms the value.
        /// </summary>
        [DBField]
        public string fPassword
        {
            get { return _fPassword; }
            set { _fPassword = value; }
        }

        private bool _canEdit;
        [DBField]
        public bool canEdit
        {
            get { return _canEdit; }
            set { _canEdit = value; }
        }
        private bool _canReport;
        [DBField]
        public bool canReport
        {
            get { return _canReport; }
            set { _canReport = value; }
        }
        private bool _canView;
        [DBField]
        public bool canView
        {
            get { return _canView; }
            set { _canView = value; }
        }



        #region IIdentity 成员

        public string AuthenticationType
        {
            // Always an empty string.
            get { return ""; }
        }

        public bool IsAuthenticated
        {
            // Returns true for every instance, whatever fPassword or the flags hold.
            get { return true; }
        }

        public string Name
        {
            // Null when fUserName is unset.
            get { return fUserName; }
        }

        #endregion


        public ETUser()
        {

        }
    }
}
