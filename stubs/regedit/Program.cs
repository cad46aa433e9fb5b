// Stand-in for Windows' registry editor (not the editor itself), working on Mono's registry, the
// one Microsoft.Win32 reads:
//   regedit /E <file> <key>    writes the key and all its subkeys to <file> in REGEDIT4 form
//   regedit [/I] [/S] <file>   imports such a file ([-key] deletes a key, "name"=- a value)
using System;
using System.IO;
using System.Linq;
using System.Text;
using Microsoft.Win32;

static class Program
{
    static int Main(string[] args)
    {
        // Switches are two characters ("/E"); paths here may start with "/" too.
        bool export = args.Any(a => a.Equals("/E", StringComparison.OrdinalIgnoreCase));
        // Any other two-character switch, /S and /I included, is dropped unread; Windows' regedit
        // uses /S to skip its confirmation prompt, which this stub never shows.
        string[] rest = args.Where(a => a.Length != 2 || a[0] != '/').ToArray();
        try
        {
            // Export here needs both a file and a key, while Windows' regedit given /E with only a
            // file exports the whole registry.
            if (export && rest.Length == 2) return Export(rest[0], rest[1]);
            if (!export && rest.Length == 1) return Import(rest[0]);
            Console.Error.WriteLine("usage: regedit /E <file> <key> | regedit [/I] [/S] <file>");
        }
        catch (Exception e)
        {
            Console.Error.WriteLine("regedit: " + e.Message);
        }
        return 1;
    }

    static RegistryKey Root(string path, out string sub)
    {
        int cut = path.IndexOf('\\');
        sub = cut < 0 ? "" : path.Substring(cut + 1).Trim('\\');
        switch ((cut < 0 ? path : path.Substring(0, cut)).ToUpperInvariant())
        {
            case "HKEY_CURRENT_USER": case "HKCU": return Registry.CurrentUser;
            case "HKEY_LOCAL_MACHINE": case "HKLM": return Registry.LocalMachine;
            case "HKEY_CLASSES_ROOT": case "HKCR": return Registry.ClassesRoot;
            case "HKEY_USERS": case "HKU": return Registry.Users;
            case "HKEY_CURRENT_CONFIG": case "HKCC": return Registry.CurrentConfig;
        }
        throw new ArgumentException("no such root key: " + path);
    }

    static int Export(string file, string path)
    {
        string sub;
        RegistryKey root = Root(path, out sub);
        RegistryKey key = sub == "" ? root : root.OpenSubKey(sub);
        if (key == null)
        {
            Console.Error.WriteLine("regedit: cannot export " + path + ": no such key");
            return 1;
        }
        var text = new StringBuilder("REGEDIT4\r\n");
        // The key's own header keeps the name as given: Mono gives the stored names in lower case.
        Write(text, root.Name + (sub == "" ? "" : "\\" + sub), key);
        File.WriteAllText(file, text.ToString());
        return 0;
    }

    static void Write(StringBuilder text, string name, RegistryKey key)
    {
        text.Append("\r\n[" + name + "]\r\n");
        foreach (string value in key.GetValueNames().OrderBy(n => n != ""))
        {
            string head = value == "" ? "@=" : Quote(value) + "=";
            object data = key.GetValue(value);
            switch (key.GetValueKind(value))
            {
                case RegistryValueKind.String: text.Append(head + Quote((string)data) + "\r\n"); break;
                case RegistryValueKind.DWord: text.Append(head + "dword:" + ((int)data).ToString("x8") + "\r\n"); break;
                case RegistryValueKind.QWord: Hex(text, head + "hex(b):", BitConverter.GetBytes((long)data)); break;
                // Expandable and multi-string values are written as UTF-8 bytes, where Windows'
                // regedit writes UTF-16, or the ANSI code page in REGEDIT4 files, so non-ASCII
                // text gives other bytes.
                case RegistryValueKind.ExpandString: Hex(text, head + "hex(2):", Encoding.UTF8.GetBytes(data + "\0")); break;
                case RegistryValueKind.MultiString:
                    Hex(text, head + "hex(7):", Encoding.UTF8.GetBytes(string.Concat(((string[])data).Select(s => s + "\0")) + "\0"));
                    break;
                default: Hex(text, head + "hex:", (byte[])data); break;
            }
        }
        foreach (string sub in key.GetSubKeyNames().OrderBy(n => n, StringComparer.OrdinalIgnoreCase))
            using (RegistryKey child = key.OpenSubKey(sub))
                Write(text, name + "\\" + sub, child);
    }

    static string Quote(string s)
    {
        return "\"" + s.Replace("\\", "\\\\").Replace("\"", "\\\"") + "\"";
    }

    // Bytes as "hex:01,02,...", wrapped before column 80 with a trailing "\" as regedit does.
    static void Hex(StringBuilder text, string head, byte[] bytes)
    {
        var line = new StringBuilder(head);
        for (int i = 0; i < bytes.Length; i++)
        {
            if (line.Length + 3 > 77)
            {
                text.Append(line + "\\\r\n");
                line.Clear().Append("  ");
            }
            line.Append(bytes[i].ToString("x2") + (i < bytes.Length - 1 ? "," : ""));
        }
        text.Append(line + "\r\n");
    }

    static int Import(string file)
    {
        RegistryKey key = null;
        string line = "";
        foreach (string read in File.ReadAllLines(file))
        {
            line += line == "" ? read : read.TrimStart();
            if (line.EndsWith("\\") && !line.StartsWith("[")) { line = line.Substring(0, line.Length - 1); continue; }
            if (line.StartsWith("["))
            {
                if (key != null) key.Close();
                key = null;
                string path = line.Substring(1, line.LastIndexOf(']') - 1), sub;
                if (path.StartsWith("-"))
                    Root(path.Substring(1), out sub).DeleteSubKeyTree(sub, false);
                else
                {
                    RegistryKey root = Root(path, out sub);
                    key = sub == "" ? root : root.CreateSubKey(sub);
                }
            }
            else if (key != null && (line.StartsWith("@=") || line.StartsWith("\"")))
            {
                int end = 1;
                string name = line[0] == '@' ? "" : Unquote(line, ref end), data = line.Substring(end + 1);
                if (data == "-") key.DeleteValue(name, false);
                else if (data.StartsWith("\"")) { end = 1; key.SetValue(name, Unquote(data, ref end)); }
                else if (data.StartsWith("dword:")) key.SetValue(name, unchecked((int)Convert.ToUInt32(data.Substring(6), 16)));
                else if (data.StartsWith("hex"))
                {
                    string kind = data.Substring(3, data.IndexOf(':') - 3);
                    byte[] bytes = data.Substring(data.IndexOf(':') + 1).Split(',').Select(b => b.Trim())
                        .Where(b => b != "").Select(b => Convert.ToByte(b, 16)).ToArray();
                    string chars = Encoding.UTF8.GetString(bytes);
                    if (kind == "(b)") key.SetValue(name, BitConverter.ToInt64(bytes, 0), RegistryValueKind.QWord);
                    else if (kind == "(2)") key.SetValue(name, chars.TrimEnd('\0'), RegistryValueKind.ExpandString);
                    else if (kind == "(7)") key.SetValue(name, chars.TrimEnd('\0').Split('\0'), RegistryValueKind.MultiString);
                    else key.SetValue(name, bytes, RegistryValueKind.Binary);
                }
            }
            line = "";
        }
        if (key != null) key.Close();
        return 0;
    }

    // The text of the quoted string whose first character is s[pos]; pos ends after its closing quote.
    static string Unquote(string s, ref int pos)
    {
        var text = new StringBuilder();
        for (; pos < s.Length && s[pos] != '"'; pos++)
            text.Append(s[pos] == '\\' && pos + 1 < s.Length ? s[++pos] : s[pos]);
        pos++;
        return text.ToString();
    }
}
