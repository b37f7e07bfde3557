/*
 * Reports, through reflection, the name and version of the assembly holding this code and the
 * assemblies it depends on. Each property queries reflection afresh on every access and caches
 * nothing.
 */
using System;
using System.Collections.Generic;
using System.Reflection;

namespace Pro64ANetCom
{
    /// <summary>
    /// Provides information about this assembly and the assemblies it depends on.
    /// </summary>
    public static class Info
    {
        /// <summary>
        /// Reference to this assembly
        /// </summary>
        public static Assembly AssemblyReference
        {
            // GetExecutingAssembly returns the assembly containing this code, so callers in other
            // assemblies still get this library's details.
            get { return Assembly.GetExecutingAssembly(); }
        }

        /// <summary>
        /// Name of this assembly
        /// </summary>
        public static string AssemblyName
        {
            get { return AssemblyReference.GetName().Name.ToString(); }
        }

        /// <summary>
        /// Version of this assembly
        /// </summary>
        public static string AssemblyVersion
        {
            get { return AssemblyReference.GetName().Version.ToString(); }
        }

        /// <summary>
        /// Assemblies this assembly depends on
        /// </summary>
        public static Assembly[] AssociatedAssemblies
        {
            get
            {
                // A new two-element array is built on every call. It holds the assembly that
                // defines FTD2XX_NET.FTDI and the utility library's own reference.
                return new List<Assembly>()
                {
                    Assembly.GetAssembly(typeof(FTD2XX_NET.FTDI)),
                    Pro64ANetUtil.Info.AssemblyReference
                }.ToArray();
            }
        }
    }
}
