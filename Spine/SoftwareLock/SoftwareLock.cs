using System;
using System.Linq;
using System.Security.Cryptography;
using System.Text;

namespace SoftwareLock
{
    /// <summary>The machine's serial: the second part of the licence key (ModuleKey). It unlocks nothing by itself; the licence module decides.</summary>
    public class SoftwareLock
    {
        public string SerialKey
        {
            get
            {
                using (var md5 = MD5.Create())
                {
                    var hex = string.Concat(md5.ComputeHash(Encoding.UTF8.GetBytes(Environment.MachineName)).Take(8).Select(b => b.ToString("X2")));
                    return hex.Substring(0, 8) + "-" + hex.Substring(8, 8);
                }
            }
        }
    }
}
