// Stand-in helper (part of the DevExpress stand-in): reads rows and field values from a data source
// (BindingSource, DataTable/DataView, IList, IListSource, IEnumerable) for grids, lookups and reports.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;

namespace DevExpress.Internal
{
    internal static class ListHelper
    {
        public static IList GetList(object dataSource, string dataMember = null)
        {
            if (dataSource == null) return new object[0];
            if (dataSource is DataSet ds)
                return string.IsNullOrEmpty(dataMember) ? (ds.Tables.Count > 0 ? ds.Tables[0].DefaultView : (IList)new object[0]) : ds.Tables[dataMember]?.DefaultView ?? (IList)new object[0];
            if (dataSource is IListSource ls) return ls.GetList() ?? new object[0];
            if (dataSource is IList l) return l;
            if (dataSource is IEnumerable e && !(dataSource is string)) { var r = new ArrayList(); foreach (var o in e) r.Add(o); return r; }
            return new[] { dataSource };
        }

        public static PropertyDescriptorCollection GetProperties(IList list)
        {
            if (list is ITypedList tl) return tl.GetItemProperties(null);
            if (list.Count > 0 && list[0] != null) return TypeDescriptor.GetProperties(list[0]);
            var t = list.GetType();
            if (t.IsGenericType) return TypeDescriptor.GetProperties(t.GetGenericArguments()[0]);
            foreach (var p in t.GetProperties()) if (p.Name == "Item" && p.GetIndexParameters().Length == 1 && p.PropertyType != typeof(object)) return TypeDescriptor.GetProperties(p.PropertyType);
            return new PropertyDescriptorCollection(new PropertyDescriptor[0]);
        }

        public static object GetValue(object row, string field)
        {
            if (row == null || string.IsNullOrEmpty(field)) return row;
            if (row is DataRowView drv) return drv.Row.Table.Columns.Contains(field) ? drv[field] : null;
            if (row is DataRow dr) return dr.Table.Columns.Contains(field) ? dr[field] : null;
            object cur = row;
            foreach (var part in field.Split('.'))
            {
                if (cur == null) return null;
                var pd = TypeDescriptor.GetProperties(cur).Find(part, true);
                if (pd == null) return null;
                cur = pd.GetValue(cur);
            }
            return cur;
        }

        public static bool SetValue(object row, string field, object value)
        {
            if (row == null || string.IsNullOrEmpty(field)) return false;
            if (row is DataRowView drv) { drv[field] = value ?? DBNull.Value; return true; }
            var pd = TypeDescriptor.GetProperties(row).Find(field, true);
            if (pd == null || pd.IsReadOnly) return false;
            try { pd.SetValue(row, ConvertTo(value, pd.PropertyType)); return true; } catch (Exception) { return false; }
        }

        public static object ConvertTo(object value, Type t)
        {
            if (value == null || value is DBNull) return t.IsValueType && Nullable.GetUnderlyingType(t) == null ? Activator.CreateInstance(t) : null;
            var u = Nullable.GetUnderlyingType(t) ?? t;
            if (u.IsInstanceOfType(value)) return value;
            if (u.IsEnum) return value is string s ? Enum.Parse(u, s) : Enum.ToObject(u, value);
            return Convert.ChangeType(value, u);
        }

        public static string Text(object v) => v == null || v is DBNull ? "" : Convert.ToString(v);

        public static bool SameValue(object a, object b)
        {
            if (a == null || a is DBNull) return b == null || b is DBNull;
            if (b == null || b is DBNull) return false;
            if (a.Equals(b)) return true;
            try { return Convert.ToString(a) == Convert.ToString(b) && (a is IConvertible) && (b is IConvertible); } catch { return false; }
        }
    }
}
