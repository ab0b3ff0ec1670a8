// Stands in for ComponentSpace.RegistryToolkit: opens a key by its full path, writes a key and its
// subkeys to a regedit (.reg, version 5.00) or XML file, and imports a .reg file back into the
// registry, creating the keys and values it names.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Text;
using System.Xml;
using Microsoft.Win32;

namespace ComponentSpace.RegistryToolkit
{
    public static class RegistryHelper
    {
        /// <summary>Opens "HKEY_CURRENT_USER\Software\..." for reading; Nothing when it does not exist.</summary>
        public static RegistryKey OpenKey(string keyPath) { return OpenKey(keyPath, false); }

        public static RegistryKey OpenKey(string keyPath, bool writable)
        {
            string sub;
            var root = Root(keyPath, out sub);
            return sub.Length == 0 ? root : root.OpenSubKey(sub, writable);
        }

        internal static RegistryKey Root(string keyPath, out string subKey)
        {
            int slash = keyPath.IndexOf('\\');
            string rootName = (slash < 0 ? keyPath : keyPath.Substring(0, slash)).ToUpperInvariant();
            subKey = slash < 0 ? "" : keyPath.Substring(slash + 1).Trim('\\');
            switch (rootName)
            {
                case "HKEY_CURRENT_USER": case "HKCU": return Registry.CurrentUser;
                case "HKEY_LOCAL_MACHINE": case "HKLM": return Registry.LocalMachine;
                case "HKEY_CLASSES_ROOT": case "HKCR": return Registry.ClassesRoot;
                case "HKEY_USERS": case "HKU": return Registry.Users;
                case "HKEY_CURRENT_CONFIG": case "HKCC": return Registry.CurrentConfig;
                default: throw new ArgumentException("Unknown registry root in '" + keyPath + "'.");
            }
        }
    }

    public static class RegistryExporter
    {
        public static void ExportFile(RegistryKey key, string fileName)
        {
            if (key == null) throw new ArgumentNullException("key");
            var sb = new StringBuilder("Windows Registry Editor Version 5.00\r\n");
            Write(key, sb);
            File.WriteAllText(fileName, sb.ToString(), Encoding.Unicode);
        }

        private static void Write(RegistryKey key, StringBuilder sb)
        {
            sb.Append("\r\n[").Append(key.Name).Append("]\r\n");
            foreach (var name in key.GetValueNames())
            {
                sb.Append(name.Length == 0 ? "@" : Quote(name)).Append('=');
                object value = key.GetValue(name, null, RegistryValueOptions.DoNotExpandEnvironmentNames);
                switch (key.GetValueKind(name))
                {
                    case RegistryValueKind.DWord:
                        sb.Append("dword:").Append(unchecked((uint)Convert.ToInt32(value)).ToString("x8")); break;
                    case RegistryValueKind.QWord:
                        sb.Append("hex(b):").Append(Hex(BitConverter.GetBytes(Convert.ToInt64(value)))); break;
                    case RegistryValueKind.Binary:
                        sb.Append("hex:").Append(Hex((byte[])value)); break;
                    case RegistryValueKind.ExpandString:
                        sb.Append("hex(2):").Append(Hex(Encoding.Unicode.GetBytes(value + "\0"))); break;
                    case RegistryValueKind.MultiString:
                        sb.Append("hex(7):").Append(Hex(Encoding.Unicode.GetBytes(string.Join("\0", (string[])value) + "\0\0"))); break;
                    default:
                        sb.Append(Quote(Convert.ToString(value))); break;
                }
                sb.Append("\r\n");
            }
            foreach (var subName in key.GetSubKeyNames())
                using (var sub = key.OpenSubKey(subName)) Write(sub, sb);
        }

        private static string Quote(string s) { return "\"" + s.Replace("\\", "\\\\").Replace("\"", "\\\"") + "\""; }

        private static string Hex(byte[] bytes)
        {
            var parts = new string[bytes.Length];
            for (int i = 0; i < bytes.Length; i++) parts[i] = bytes[i].ToString("x2");
            return string.Join(",", parts);
        }
    }

    public static class RegistryXmlExporter
    {
        /// <summary>Writes &lt;registry&gt;&lt;key name=...&gt;&lt;value name= kind=&gt;text&lt;/value&gt;...&lt;/key&gt;&lt;/registry&gt;.</summary>
        public static void ExportFile(RegistryKey key, string fileName)
        {
            if (key == null) throw new ArgumentNullException("key");
            using (var w = XmlWriter.Create(fileName, new XmlWriterSettings { Indent = true }))
            {
                w.WriteStartElement("registry");
                Write(key, w);
                w.WriteEndElement();
            }
        }

        private static void Write(RegistryKey key, XmlWriter w)
        {
            w.WriteStartElement("key");
            w.WriteAttributeString("name", key.Name);
            foreach (var name in key.GetValueNames())
            {
                var kind = key.GetValueKind(name);
                object value = key.GetValue(name, null, RegistryValueOptions.DoNotExpandEnvironmentNames);
                w.WriteStartElement("value");
                w.WriteAttributeString("name", name);
                w.WriteAttributeString("kind", kind.ToString());
                if (value is byte[]) w.WriteString(Convert.ToBase64String((byte[])value));
                else if (value is string[]) w.WriteString(string.Join("\n", (string[])value));
                else w.WriteString(Convert.ToString(value, CultureInfo.InvariantCulture));
                w.WriteEndElement();
            }
            foreach (var subName in key.GetSubKeyNames())
                using (var sub = key.OpenSubKey(subName)) Write(sub, w);
            w.WriteEndElement();
        }
    }

    public static class RegistryImporter
    {
        /// <summary>Reads a regedit file: [key] and [-key] lines, then "name"=value, @=value and "name"=- lines.</summary>
        public static void ImportFile(string fileName)
        {
            RegistryKey current = null;
            try
            {
                foreach (var line in Lines(fileName))
                {
                    string t = line.Trim();
                    if (t.Length == 0 || t.StartsWith(";") || t.StartsWith("Windows Registry Editor") || t == "REGEDIT4") continue;
                    if (t.StartsWith("[") && t.EndsWith("]"))
                    {
                        if (current != null) { current.Close(); current = null; }
                        string path = t.Substring(1, t.Length - 2);
                        string sub;
                        if (path.StartsWith("-"))
                        {
                            var root = RegistryHelper.Root(path.Substring(1), out sub);
                            root.DeleteSubKeyTree(sub, false);
                        }
                        else current = RegistryHelper.Root(path, out sub).CreateSubKey(sub);
                        continue;
                    }
                    if (current == null) continue;
                    string name;
                    int eq = NameEnd(t, out name);
                    if (eq < 0) continue;
                    string data = t.Substring(eq + 1).Trim();
                    if (data == "-") { current.DeleteValue(name, false); continue; }
                    SetValue(current, name, data);
                }
            }
            finally
            {
                if (current != null) current.Close();
            }
        }

        // Joins lines continued with a trailing backslash.
        private static IEnumerable<string> Lines(string fileName)
        {
            var pending = new StringBuilder();
            foreach (var raw in File.ReadAllLines(fileName))
            {
                string l = raw.TrimEnd();
                if (pending.Length > 0) l = l.TrimStart();
                if (l.EndsWith("\\"))
                {
                    pending.Append(l, 0, l.Length - 1);
                    continue;
                }
                pending.Append(l);
                yield return pending.ToString();
                pending.Clear();
            }
            if (pending.Length > 0) yield return pending.ToString();
        }

        private static int NameEnd(string line, out string name)
        {
            name = null;
            if (line.StartsWith("@")) { name = ""; return line.IndexOf('='); }
            if (!line.StartsWith("\"")) return -1;
            var sb = new StringBuilder();
            for (int i = 1; i < line.Length; i++)
            {
                if (line[i] == '\\' && i + 1 < line.Length) { sb.Append(line[++i]); continue; }
                if (line[i] == '"') { name = sb.ToString(); return line.IndexOf('=', i); }
                sb.Append(line[i]);
            }
            return -1;
        }

        private static void SetValue(RegistryKey key, string name, string data)
        {
            if (data.StartsWith("\""))
            {
                var sb = new StringBuilder();
                for (int i = 1; i < data.Length; i++)
                {
                    if (data[i] == '\\' && i + 1 < data.Length) { sb.Append(data[++i]); continue; }
                    if (data[i] == '"') break;
                    sb.Append(data[i]);
                }
                key.SetValue(name, sb.ToString(), RegistryValueKind.String);
            }
            else if (data.StartsWith("dword:", StringComparison.OrdinalIgnoreCase))
                key.SetValue(name, unchecked((int)uint.Parse(data.Substring(6), NumberStyles.HexNumber)), RegistryValueKind.DWord);
            else if (data.StartsWith("hex", StringComparison.OrdinalIgnoreCase))
            {
                int colon = data.IndexOf(':');
                string kind = data.Substring(0, colon).ToLowerInvariant();
                var bytes = new List<byte>();
                foreach (var b in data.Substring(colon + 1).Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
                    bytes.Add(byte.Parse(b.Trim(), NumberStyles.HexNumber));
                var arr = bytes.ToArray();
                switch (kind)
                {
                    case "hex(b)": key.SetValue(name, BitConverter.ToInt64(arr, 0), RegistryValueKind.QWord); break;
                    case "hex(2)": key.SetValue(name, Encoding.Unicode.GetString(arr).TrimEnd('\0'), RegistryValueKind.ExpandString); break;
                    case "hex(7)": key.SetValue(name, Encoding.Unicode.GetString(arr).TrimEnd('\0').Split('\0'), RegistryValueKind.MultiString); break;
                    default: key.SetValue(name, arr, RegistryValueKind.Binary); break;
                }
            }
        }
    }
}
