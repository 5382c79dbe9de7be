/*
 * Reads and writes named values under one HKLM subkey. Each call opens the key through getMyKey,
 * which creates the key when it is missing, and disposes it before returning.
 */
using System;
using Microsoft.Win32;
using PelvoTro.Report5ElementC.Entitys.My;

namespace PelvoTro.Report5ElementC.Entitys
{
    public class MyRegistry
    {
        private String _MyKey;
        public MyRegistry()
        {
            _MyKey = @"SOFTWARE\PelvoTro\Report5Element_DA";
        }

        public void saveValue(String pName, Object pValue)
        {
            using (RegistryKey key = this.getMyKey(true))
            {
                key.SetValue(pName, pValue);
            }
        }

        /// <summary>
        /// Returns null when the name is absent.
        /// </summary>
        public Object readValue(String pName)
        {
            using (RegistryKey key = this.getMyKey(false))
            {
                return key.GetValue(pName);
            }
        }
        /// <summary>
        /// For example, readValue("Port", 502) returns 502 until saveValue stores a Port value.
        /// </summary>
        public Object readValue(String pName, Object pDefaultValue)
        {
            Object tmpObject;
            using (RegistryKey key = this.getMyKey(false))
            {
                tmpObject = key.GetValue(pName);
            }
            if (tmpObject == null)
            {
                return pDefaultValue;
            }
            else
            {
                return tmpObject;
            }

        }


        /// <summary>
        /// Even a read creates the key when it is absent, so the first read on a fresh machine
        /// writes an empty key. If the key is still null after that, the second check throws.
        /// </summary>
        protected RegistryKey getMyKey(Boolean pWriteAble)
        {
            RegistryKey key = MyProject.Computer.Registry.LocalMachine.OpenSubKey(_MyKey, pWriteAble);
            if (key == null)
            {
                key = MyProject.Computer.Registry.LocalMachine.CreateSubKey(_MyKey);
            }
            if (key == null)
            {
                throw new Exception("无法操作注册表项，程序可能无法正常执行");
            }
            return key;
        }
    }
}
