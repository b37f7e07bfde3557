/*
 * Reports the name and version of the assembly this code runs from by reflecting on the executing
 * assembly; AssociatedAssemblies always returns a new empty array.
 */
using System.Reflection;

namespace Pro64ANetUtil
{
    public static class Info
    {
        public static Assembly AssemblyReference
        {
            get { return Assembly.GetExecutingAssembly(); }
        }

        public static string AssemblyName
        {
            get { return AssemblyReference.GetName().Name.ToString(); }
        }

        public static string AssemblyVersion
        {
            get { return AssemblyReference.GetName().Version.ToString(); }
        }

        public static Assembly[] AssociatedAssemblies
        {
            get { return new Assembly[0]; }
        }
    }
}
