/*
 * Scans a directory for DLLs, loads each one and records every public, non-abstract type that
 * implements a named interface as an assembly path and class name pair. A later CreateInstance
 * call turns one of those pairs into an object. FindPlugins drives the scan and passes each loaded
 * assembly to ExamineAssembly, which appends its matches to a shared ArrayList. Failures are
 * swallowed. An unreadable directory, or a scan that finds nothing, yields null rather than an
 * empty array, and an assembly that fails to load or to list its types is skipped.
 */
using System;
using System.Collections;
using System.IO;
using System.Reflection;

public class PluginServices
{
    /// <summary>
    /// Find plugin in the plugin directory
    /// </summary>
    /// <param name="strPath">Plugin directory path</param>
    /// <param name="strInterface">Interface name</param>
    public static AvailablePlugin[] FindPlugins(string strPath, string strInterface)
    {
        var Plugins = new ArrayList();

        string[] strFiles = null;

        try
        {
            // The "*.dll" pattern also matches directories with that suffix; LoadFrom then fails
            // on them and the loop skips them.
            strFiles = Directory.GetFileSystemEntries(strPath, "*.dll");
        }
        catch (Exception)
        {
            return null;
        }

        Assembly objDLL = null;

        for (var i = 0; i <= strFiles.Length - 1; i++)
        {
            try
            {
                objDLL = Assembly.LoadFrom(strFiles[i]);
                // A failure in GetTypes inside ExamineAssembly is also caught here, so an assembly
                // with one unloadable type contributes no plugins at all.
                ExamineAssembly(objDLL, strInterface, Plugins);
            }
            catch (Exception)
            {
            }
        }

        var ret = new AvailablePlugin[Plugins.Count];
        // Callers must check for null, because an empty result is reported as null and not as a
        // zero-length array.
        if (Plugins.Count != 0)
        {
            Plugins.CopyTo(ret);
            return ret;
        }
        return null;
    }

    /// <summary>
    /// Go through each assembly, checking for public classes that
    /// implement the specified interface
    /// </summary>
    /// <param name="objDLL">dll object</param>
    /// <param name="strInterface">Interface name</param>
    /// <param name="Plugins">List that receives each plugin found</param>
    private static void ExamineAssembly(Assembly objDLL, string strInterface, ArrayList Plugins)
    {
        var Types = objDLL.GetTypes();

        Type ObjInterface = null;

        AvailablePlugin Plugin;

        foreach (var objType in Types)
        {
            if (objType.IsPublic)
                if ((objType.Attributes & TypeAttributes.Abstract) != TypeAttributes.Abstract)
                {
                    // The interface is matched by name, ignoring case, and an interface inherited
                    // through a base type also counts.
                    ObjInterface = objType.GetInterface(strInterface, true);
                    if (ObjInterface != null)
                    {
                        Plugin = new AvailablePlugin();
                        // The stored Location is what lets CreateInstance reload the same file
                        // later.
                        Plugin.AssemblyPath = objDLL.Location;
                        Plugin.ClassName = objType.FullName;
                        Plugins.Add(Plugin);
                    }
                }
        }
    }

    public static object CreateInstance(AvailablePlugin Plugin)
    {
        Assembly objDLL = null;
        object objPlugin = null;

        try
        {
            objDLL = Assembly.LoadFrom(Plugin.AssemblyPath);
            // This returns null when the class name is not found. Any exception, such as a failed
            // load or a throwing constructor, is caught below and also gives null.
            objPlugin = objDLL.CreateInstance(Plugin.ClassName);
        }
        catch (Exception)
        {
            return null;
        }
        return objPlugin;
    }

    public struct AvailablePlugin
    {
        public string AssemblyPath;
        public string ClassName;
    }
}
