// Stand-in for the Outlook program (the host): creates the Outlook object model stand-in, loads the
// add-in by its ProgId from TelsaVel.dll, connects it and shows an explorer window. Nothing more.
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using AddinExpress.MSO;
using Outlook = Microsoft.Office.Interop.Outlook;

namespace OutlookHost
{
    public static class Program
    {
        public const string AddinProgId = "TelsaVel.AddinModule";

        /// <summary>Usage: OutlookHost [path of TelsaVel.dll] (default: next to the exe).</summary>
        [STAThread]
        public static void Main(string[] args)
        {
            Application.EnableVisualStyles();
            var dll = args.Length > 0 ? Path.GetFullPath(args[0]) : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TelsaVel.dll");
            var module = CreateAddin(dll, AddinProgId);
            var window = new ExplorerWindow(new Outlook.Application());
            window.ConnectAddin(module);
            Application.Run(window);
        }

        /// <summary>Creates the add-in class that carries the given ProgId in the given assembly.</summary>
        public static ADXAddinModule CreateAddin(string assemblyPath, string progId)
        {
            var assembly = Assembly.LoadFrom(assemblyPath);
            Type[] types;
            try { types = assembly.GetTypes(); }
            catch (ReflectionTypeLoadException e) { types = e.Types.Where(t => t != null).ToArray(); }
            var type = types.First(t => t.GetCustomAttributes(typeof(ProgIdAttribute), false)
                                         .Cast<ProgIdAttribute>().Any(a => a.Value == progId));
            return (ADXAddinModule)Activator.CreateInstance(type);
        }
    }
}
