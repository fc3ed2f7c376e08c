using System;
using System.IO;
using Microsoft.VisualBasic;
using Microsoft.Win32;

namespace uninstall;

/// <summary>
/// uninstall.exe [/silent] "&lt;folder&gt;\install.txt" | /Remove: removes what setup recorded in
/// install.txt. Exit code 0 when done, 1 when install.txt is missing, 2 when its path does not
/// match the folder it lies in.
/// </summary>
internal static class Program
{
    [STAThread]
    private static int Main(string[] args)
    {
        bool blnSilent = false;
        string strTxt = "";
        foreach (string strArg in args)
        {
            if (string.Equals(strArg, "/silent", StringComparison.OrdinalIgnoreCase)) blnSilent = true;
            else if (string.Equals(strArg, "/Remove", StringComparison.OrdinalIgnoreCase)) strTxt = AppDomain.CurrentDomain.BaseDirectory + "install.txt";
            else strTxt = strArg;
        }
        if (strTxt == "" || !File.Exists(strTxt)) return Finish(blnSilent, 1);

        string strPath = Ini(strTxt, "install", "path");
        string strFolder = strTxt.Substring(0, strTxt.Length - "install.txt".Length);
        if (strPath == "" || !string.Equals(strPath.Replace('\\', '/').TrimEnd('/'), strFolder.Replace('\\', '/').TrimEnd('/'), StringComparison.OrdinalIgnoreCase))
            return Finish(blnSilent, 2);

        foreach (string strSection in new[] { "shortcut", "shortcut2" })
            foreach (string strKey in new[] { "program", "desktop", "startup" })
                DeleteFile(Ini(strTxt, strSection, strKey));

        foreach (string strKey in new[] { "ext", "type" })
        {
            string strName = Ini(strTxt, "association", strKey);
            if (strName != "") Registry.ClassesRoot.DeleteSubKeyTree(strName, false);
        }
        string strReg = Ini(strTxt, "registry", "key");
        if (strReg != "") Registry.LocalMachine.DeleteSubKeyTree(@"SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall\" + strReg, false);

        // The listed folders (folder, folder1-9) and files (files, files1-9) go, then the install
        // folder only when no file is left below it, as 008's deleteFilesByList does.
        for (int i = 0; i <= 9; i++)
        {
            string strDir = Ini(strTxt, "install", "folder" + (i == 0 ? "" : i.ToString()));
            if (strDir == "") continue;
            strDir = strPath + strDir;
            if (basDefine.blnCheckFolder(ref strDir)) Directory.Delete(strDir, true);
        }
        for (int i = 0; i <= 9; i++)
            foreach (string strFile in Ini(strTxt, "install", "files" + (i == 0 ? "" : i.ToString())).Split(','))
                if (strFile.Trim() != "") DeleteFile(strPath + strFile.Trim());
        // strPath is the folder install.txt lay in; run by /Remove from there, uninstall.exe may have
        // removed the FileSystemObject stand-in beside it by now, so no folder test follows.
        if (Directory.GetFiles(strPath, "*.*", SearchOption.AllDirectories).Length == 0) Directory.Delete(strPath, true);
        return Finish(blnSilent, 0);
    }

    private static string Ini(string strFile, string strSection, string strKey)
    {
        return basDefine.strGetIniParameter(ref strFile, ref strSection, ref strKey);
    }

    private static void DeleteFile(string strFile)
    {
        if (strFile != "" && File.Exists(strFile)) File.Delete(strFile);
    }

    private static int Finish(bool blnSilent, int intCode)
    {
        if (!blnSilent) Interaction.MsgBox(intCode == 0 ? "uninstall completed" : "uninstall failed (" + intCode + ")", MsgBoxStyle.Information, "uninstall");
        return intCode;
    }
}
