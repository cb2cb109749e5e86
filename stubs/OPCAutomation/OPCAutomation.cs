// Stands in for the OPC DA automation wrapper (the COM server "OPCAutomation"),
// which this machine lacks. Written from the calls of SimpleVBNETOPCExample only.
// The server keeps its items in memory. An item ID names its own canonical type: its last
// dot-separated part is VT_<type> (UI1, I1, UI2, I2, UI4, I4, R4, R8, BOOL, BSTR), or VT_<type>[n]
// for an array of n elements, e.g. "Sim.VT_R4" or "Sim.VT_I2[3]". A new item holds the type's zero
// (0, False, "") or an array of n of them. Every other ID is answered with OPC_E_UNKNOWNITEMID.
// Arrays handed in and out count from 1, as the wrapper's do; each write is printed on stdout.

using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;

namespace OPCAutomation
{
    public class OPCServer
    {
        private readonly OPCGroups m_groups = new OPCGroups();

        public OPCGroups OPCGroups
        {
            get { return m_groups; }
        }

        /// <summary>
        /// This stub only checks that ProgID is not empty, connects to nothing and ignores Node,
        /// whereas the wrapper attaches to the named server on that node.
        /// </summary>
        public void Connect(string ProgID, object Node = null)
        {
            if (string.IsNullOrEmpty(ProgID))
                throw new COMException("No OPC server name given.", OPCErrors.E_INVALIDARG);
        }
    }

    public class OPCGroups
    {
        internal OPCGroups() { }

        /// <summary>
        /// This stub ignores Name and keeps no reference to the new group, unlike the wrapper,
        /// whose collection holds each group it adds under its name.
        /// </summary>
        public OPCGroup Add(object Name = null)
        {
            return new OPCGroup();
        }
    }

    public class OPCGroup
    {
        private readonly OPCItems m_items = new OPCItems();

        public int UpdateRate { get; set; }
        public float DeadBand { get; set; }
        public bool IsActive { get; set; }

        public OPCItems OPCItems
        {
            get { return m_items; }
        }

        public void SyncWrite(int NumItems, ref Array ServerHandles, ref Array Values, out Array Errors)
        {
            Errors = Array.CreateInstance(typeof(int), new[] { NumItems }, new[] { 1 });
            for (int i = 1; i <= NumItems; i++)
            {
                int handle = Convert.ToInt32(ServerHandles.GetValue(i));
                object value = Values.GetValue(i);
                OPCItem item;
                int error = m_items.TryGet(handle, out item) ? item.Store(value) : OPCErrors.E_INVALIDHANDLE;
                Console.WriteLine("OPC SyncWrite {0} (handle {1}) = {2}: {3}",
                    item == null ? "?" : item.ItemID, handle, Format(value),
                    error == 0 ? "ok" : "error 0x" + error.ToString("X8"));
                Errors.SetValue(error, i);
            }
        }

        private static string Format(object value)
        {
            var array = value as Array;
            if (array == null) return Convert.ToString(value, CultureInfo.InvariantCulture);
            return "{" + string.Join(", ", array.Cast<object>().Select(v => Convert.ToString(v, CultureInfo.InvariantCulture))) + "}";
        }
    }

    public class OPCItems
    {
        private static readonly Regex Rule = new Regex(@"(?:^|\.)VT_(UI1|I1|UI2|I2|UI4|I4|R4|R8|BOOL|BSTR)(?:\[([1-9][0-9]*)\])?$");
        private readonly Dictionary<int, OPCItem> m_byHandle = new Dictionary<int, OPCItem>();

        /// <summary>
        /// This stub ignores ClientHandles, whereas the wrapper records each item's client handle.
        /// </summary>
        public void AddItems(int NumItems, ref Array ItemIDs, ref Array ClientHandles, out Array ServerHandles, out Array Errors)
        {
            ServerHandles = Array.CreateInstance(typeof(int), new[] { NumItems }, new[] { 1 });
            Errors = Array.CreateInstance(typeof(int), new[] { NumItems }, new[] { 1 });
            for (int i = 1; i <= NumItems; i++)
            {
                string id = Convert.ToString(ItemIDs.GetValue(i));
                Match match = Rule.Match(id ?? "");
                if (!match.Success)
                {
                    Errors.SetValue(OPCErrors.E_UNKNOWNITEMID, i);
                    continue;
                }
                var type = (VarEnum)Enum.Parse(typeof(VarEnum), "VT_" + match.Groups[1].Value);
                int count = match.Groups[2].Success ? int.Parse(match.Groups[2].Value) : 0;
                var item = new OPCItem(id, m_byHandle.Count + 1, type, count);
                m_byHandle.Add(item.ServerHandle, item);
                ServerHandles.SetValue(item.ServerHandle, i);
            }
        }

        public OPCItem GetOPCItem(int ServerHandle)
        {
            OPCItem item;
            if (!TryGet(ServerHandle, out item))
                throw new COMException("The server handle " + ServerHandle + " is not valid.", OPCErrors.E_INVALIDHANDLE);
            return item;
        }

        internal bool TryGet(int handle, out OPCItem item)
        {
            return m_byHandle.TryGetValue(handle, out item);
        }
    }

    public class OPCItem
    {
        private readonly Type m_elementType;
        private readonly int m_count;

        internal OPCItem(string itemID, int serverHandle, VarEnum type, int count)
        {
            ItemID = itemID;
            ServerHandle = serverHandle;
            m_count = count;
            CanonicalDataType = (short)(count > 0 ? type | VarEnum.VT_ARRAY : type);
            m_elementType = ClrType(type);
            object zero = m_elementType == typeof(string) ? "" : Activator.CreateInstance(m_elementType);
            if (count == 0)
            {
                Value = zero;
                return;
            }
            var array = Array.CreateInstance(m_elementType, count);
            for (int i = 0; i < count; i++) array.SetValue(zero, i);
            Value = array;
        }

        internal string ItemID { get; private set; }
        internal int ServerHandle { get; private set; }
        public short CanonicalDataType { get; private set; }
        public object Value { get; private set; }

        // Keeps a written value in the item's canonical type; answers OPC_E_BADTYPE when it does not convert.
        internal int Store(object value)
        {
            try
            {
                var array = value as Array;
                if ((array != null) != (m_count > 0)) return OPCErrors.E_BADTYPE;
                if (array == null)
                {
                    Value = Convert.ChangeType(value, m_elementType, CultureInfo.InvariantCulture);
                    return 0;
                }
                var stored = Array.CreateInstance(m_elementType, array.Length);
                int i = 0;
                foreach (object element in array)
                    stored.SetValue(Convert.ChangeType(element, m_elementType, CultureInfo.InvariantCulture), i++);
                Value = stored;
                return 0;
            }
            catch (Exception e) when (e is FormatException || e is InvalidCastException || e is OverflowException)
            {
                return OPCErrors.E_BADTYPE;
            }
        }

        private static Type ClrType(VarEnum type)
        {
            switch (type)
            {
                case VarEnum.VT_UI1: return typeof(byte);
                case VarEnum.VT_I1: return typeof(sbyte);
                case VarEnum.VT_UI2: return typeof(ushort);
                case VarEnum.VT_I2: return typeof(short);
                case VarEnum.VT_UI4: return typeof(uint);
                case VarEnum.VT_I4: return typeof(int);
                case VarEnum.VT_R4: return typeof(float);
                case VarEnum.VT_R8: return typeof(double);
                case VarEnum.VT_BOOL: return typeof(bool);
                default: return typeof(string);
            }
        }
    }

    // The OPC DA error codes the stand-in answers with.
    internal static class OPCErrors
    {
        public const int E_INVALIDARG = unchecked((int)0x80070057);
        public const int E_INVALIDHANDLE = unchecked((int)0xC0040001);
        public const int E_BADTYPE = unchecked((int)0xC0040004);
        public const int E_UNKNOWNITEMID = unchecked((int)0xC0040007);
    }
}
