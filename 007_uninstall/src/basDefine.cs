/*
 * Wraps kernel32 ANSI entry points for process polling and INI file access. It also holds
 * standalone helpers: a folder check and shortcut creation through late-bound COM
 * (Scripting.FileSystemObject and WScript.Shell), a Shift-JIS text reader, and an expander for
 * literal "\n" sequences. The helpers share no state and can be called in any order. Only
 * blnMakeShortCut hands its shell object to MRComObject for release.
 */
using System;
using System.Runtime.InteropServices; // DllImportで必要
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace uninstall;

internal static class basDefine
{
    [DllImport("kernel32", EntryPoint = "OpenProcess", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
    public static extern int OpenProcess(int dwDesiredAccess, int bInheritHandle, int dwProcessId);

    [DllImport("kernel32", EntryPoint = "GetExitCodeProcess", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
    public static extern int GetExitCodeProcess(int hProcess, ref int lpExitCode);

    [DllImport("kernel32", EntryPoint = "CloseHandle", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
    public static extern int CloseHandle(int hObject);

    /// <summary>
    /// 1024 is 0x400, the access right that OpenProcess needs before GetExitCodeProcess can read a
    /// process's exit code.
    /// </summary>
    public const int PROCESS_QUERY_INFORMATION = 1024;
    /// <summary>
    /// GetExitCodeProcess reports 0x103 as the exit code while the process is still running, so a
    /// caller polling for termination compares against this value.
    /// </summary>
    public const int STILL_ACTIVE = 0x103;

    /// <summary>
    /// VBByRefStr passes each string as a buffer that the API may write into and copies the result
    /// back, so lpReturnedString must already hold nSize characters.
    /// </summary>
    [DllImport("kernel32", EntryPoint = "GetPrivateProfileStringA", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
    public static extern int GetPrivateProfileString([MarshalAs(UnmanagedType.VBByRefStr)] ref string lpAppName, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpKeyName, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpDefault, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpReturnedString, int nSize, [MarshalAs(UnmanagedType.VBByRefStr)] ref string inifilename);

    [DllImport("kernel32", EntryPoint = "WritePrivateProfileStringA", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
    public static extern int WritePrivateProfileString([MarshalAs(UnmanagedType.VBByRefStr)] ref string lpApplicationName, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpKeyName, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpString, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpFileName);

    /// <summary>
    /// Predefined registry root handles have the top bit set, so they need an unchecked cast to fit
    /// a signed int.
    /// </summary>
    public const int HKEY_CLASSES_ROOT = unchecked((int)0x80000000);
    public const int HKEY_LOCAL_MACHINE = unchecked((int)0x80000002);
    public const int HKEY_CURRENT_USER = unchecked((int)0x80000001);

    /// <summary>
    /// Returns the COM FolderExists result converted to bool; the copyBack flag lets late binding
    /// write a by-ref argument back into strPath.
    /// </summary>
    public static bool blnCheckFolder(ref string strPath)
    {
        object objFso = Interaction.CreateObject("Scripting.FileSystemObject");
        object[] args = new object[] { strPath };
        bool[] copyBack = new bool[] { true };
        object result = NewLateBinding.LateGet(objFso, null, "FolderExists", args, null, null, copyBack);
        if (copyBack[0]) strPath = (string)Conversions.ChangeType(args[0], typeof(string));
        return Conversions.ToBoolean(result);
    }

    public static string strGetIniParameter(ref string strIniFileName, ref string strSectionName, ref string strKeyName)
    {
        // The buffer is 256 NULs, and the API writes at most nSize characters including its
        // terminator; when the key is missing, the empty default leaves a NUL at position 1.
        string strTmp = new string('\0', 256);
        string strDefault = "";
        GetPrivateProfileString(ref strSectionName, ref strKeyName, ref strDefault, ref strTmp, Strings.Len(strTmp), ref strIniFileName);
        // Cuts at the first NUL. For "abc\0\0…", InStr returns 4 and Left keeps 3 characters,
        // "abc"; for a missing key, InStr returns 1, Left(…, 0) yields "", and Trim then drops
        // surrounding spaces.
        strTmp = Strings.Left(strTmp, Strings.InStr(1, strTmp, "\0", CompareMethod.Binary) - 1);
        return Strings.Trim(strTmp);
    }

    public static bool blnGetIniParameter(ref string strIniFileName, ref string strSectionName, ref string strKeyName)
    {
        bool blnResult = false;
        try
        {
            string strTmp = new string('\0', 256);
            string strDefault = "";
            GetPrivateProfileString(ref strSectionName, ref strKeyName, ref strDefault, ref strTmp, Strings.Len(strTmp), ref strIniFileName);
            strTmp = Strings.Left(strTmp, Strings.InStr(1, strTmp, "\0", CompareMethod.Binary) - 1);
            // Values such as "True", "False" or a number convert ("0" is false, other numbers
            // true); an empty or other string throws, the catch swallows it, and the method
            // returns false.
            blnResult = Conversions.ToBoolean(strTmp);
        }
        catch (Exception)
        {
        }
        return blnResult;
    }

    //╔═══════════════════════════════════════╗
    //║                                       ║
    //║          テキストファイル読込         ║
    //║                                       ║
    //╚═══════════════════════════════════════╝
    public static string strReadTextFile(ref string strPath, [Optional, DefaultParameterValue(false)] ref bool blnOverwrite)
    {
        // A missing file returns "", the same result as an empty file.
        if (!System.IO.File.Exists(strPath)) return "";

        // Code page 932 is Shift-JIS, so the file is decoded as Japanese ANSI text rather than
        // UTF-8.
        string strReadText = System.IO.File.ReadAllText(strPath, System.Text.Encoding.GetEncoding(932));

        if (blnOverwrite)
        {
            // Only when blnOverwrite is true, every trailing CRLF pair is removed: "a\r\n\r\n"
            // becomes "a", while a lone trailing "\n" is kept.
            while (Strings.Right(strReadText, 2) == "\r\n")
            {
                strReadText = Strings.Left(strReadText, Strings.Len(strReadText) - 2);
            }
        }
        return strReadText;
    }

    //╔═══════════════════════════════════════╗
    //║                                       ║
    //║                  Y 円 天              ║
    //║                                       ║
    //╚═══════════════════════════════════════╝
    public static string CYenMark(ref string strString)
    {
        // Replaces every two-character sequence backslash-n with CRLF, matched case-sensitively,
        // so a stored text "a\nb" becomes two lines.
        return Strings.Replace(strString, "\\n", "\r\n", 1, -1, CompareMethod.Binary);
    }

    //╔═══════════════════════════════════════╗
    //║                                       ║
    //║           ショートカット作製          ║
    //║                                       ║
    //╚═══════════════════════════════════════╝
    public static bool blnMakeShortCut(ref string strExePath, ref string strName, ref string strIconPath, ref int lngIconNumber, ref string strType)
    {
        // Returns false before any COM object is created if the target exe does not exist.
        if (!System.IO.File.Exists(strExePath)) return false;
        string strPath;
        object objWshShell;
        object objShortCut;

        objWshShell = Interaction.CreateObject("WScript.Shell");
        // strType names a WScript special folder such as "Desktop"; the shortcut file becomes that
        // folder + "\" + strName + ".lnk".
        strPath = Conversions.ToString(NewLateBinding.LateGet(objWshShell, null, "SpecialFolders", new object[] { strType }, null, null, null));

        objShortCut = NewLateBinding.LateGet(objWshShell, null, "CreateShortcut", new object[] { strPath + "\\" + strName + ".lnk" }, null, null, null);

        object[] args = new object[] { strExePath };
        bool[] copyBack = new bool[] { true };
        // Expands %VAR% references in the exe path for TargetPath, and copyBack writes the
        // argument back into the caller's strExePath.
        object target = NewLateBinding.LateGet(objWshShell, null, "ExpandEnvironmentStrings", args, null, null, copyBack);
        if (copyBack[0]) strExePath = (string)Conversions.ChangeType(args[0], typeof(string));
        NewLateBinding.LateSet(objShortCut, null, "TargetPath", new object[] { target }, null, null);
        // IconLocation takes "path, index", for example "C:\app.exe, 0", also with environment
        // variables expanded.
        NewLateBinding.LateSet(objShortCut, null, "IconLocation", new object[] { NewLateBinding.LateGet(objWshShell, null, "ExpandEnvironmentStrings", new object[] { strIconPath + ", " + Conversions.ToString(lngIconNumber) }, null, null, null) }, null, null);
        NewLateBinding.LateSet(objShortCut, null, "WindowStyle", new object[] { 4 }, null, null);
        NewLateBinding.LateCall(objShortCut, null, "Save", new object[0], null, null, null, true);

        objShortCut = null;
        MRComObject(ref objWshShell);
        objWshShell = null;
        return true;
    }

    /// <summary>
    /// Fully releases the runtime callable wrapper and always nulls the caller's reference in
    /// finally, even if the release throws. Non-COM objects are only nulled, and null input returns
    /// at once.
    /// </summary>
    public static void MRComObject<T>(ref T objCom) where T : class
    {
        if (objCom == null) return;

        try
        {
            if (Marshal.IsComObject(objCom))
            {
                Marshal.FinalReleaseComObject(objCom);
            }
        }
        finally
        {
            objCom = null;
        }
    }
}
