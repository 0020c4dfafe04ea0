/*
 * Wraps enum values in objects that expose display text, the value itself and its int value. The
 * string constants hold the names of those three properties. The static factories build holders
 * either for every distinct value of an enum type or for a given sequence, as lists or as
 * dictionaries keyed by value. The overloads typed by a subclass create each holder with new() and
 * then call setEnumVal. GetNamesFromChosenstring turns a comma-separated list of numbers into enum
 * names.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;

namespace DORMERIX.Utilities
{
    public class EnumHolder
    {
        /// <summary>
        /// Builds one holder per enum value; t must be an enum or Enum.GetValues throws. A second
        /// name for the same value gets no holder of its own.
        /// </summary>
        public static Dictionary<t, c> GetHolderDict<t, c>() where c : EnumHolder, new()
        {
            Dictionary<t, c> Rdict = new Dictionary<t, c>();
            c Reh;
            foreach (Object rEnum in Enum.GetValues(typeof(t)).Cast<Object>().Distinct())
            {
                Reh = new c();
                Reh.setEnumVal(rEnum);
                Rdict.Add((t)rEnum, Reh);
            }
            return Rdict;
        }
        /// <summary>
        /// Distinct removes alias names that share a value, so Add never throws on a duplicate key.
        /// </summary>
        public static Dictionary<t, EnumHolder> GetHolderDict<t>()
        {
            Dictionary<t, EnumHolder> Rdict = new Dictionary<t, EnumHolder>();
            foreach (Object rEnum in Enum.GetValues(typeof(t)).Cast<Object>().Distinct())
                Rdict.Add((t)rEnum, new EnumHolder(rEnum));
            return Rdict;
        }
        /// <summary>
        /// Order follows Enum.GetValues, which sorts by the underlying value, not by declaration
        /// order.
        /// </summary>
        public static List<EnumHolder> GetHolderList<t>()
        {
            List<EnumHolder> Rdict = new List<EnumHolder>();
            foreach (Object rEnum in Enum.GetValues(typeof(t)).Cast<Object>().Distinct())
                Rdict.Add(new EnumHolder(rEnum));
            return Rdict;
        }
        /// <summary>
        /// The sequence overloads neither check that the values are enums nor remove duplicates, so
        /// repeated items in lst give repeated holders.
        /// </summary>
        public static List<c> GetHolderList<t,c>(IEnumerable<t> lst) where c : EnumHolder, new()
        {
            List<c> Rdict = new List<c>();
            c Reh;
            foreach (t rEnum in lst)
            {
                Reh = new c();
                Reh.setEnumVal(rEnum);
                Rdict.Add(Reh);
            }
            return Rdict;
        }
        public static List<c> GetHolderList<t, c>() where c : EnumHolder, new()
        {
            List<c> Rdict = new List<c>();
            c Reh;
            foreach (Object rEnum in Enum.GetValues(typeof(t)).Cast<Object>().Distinct())
            {
                Reh = new c();
                Reh.setEnumVal(rEnum);
                Rdict.Add(Reh);
            }
            return Rdict;
        }
        public static List<EnumHolder> GetHolderList<t>(IEnumerable<t> lst)
        {
            List<EnumHolder> Rdict = new List<EnumHolder>();
            foreach (t rEnum in lst)
                Rdict.Add(new EnumHolder(rEnum));
            return Rdict;
        }
        public EnumHolder()
        {

        }
        public EnumHolder(Object enumVal)
        {
            this._enumVal = enumVal;
        }
        public void setEnumVal(Object enumVal)
        {
            this._enumVal = enumVal;
        }
        public const string DisplayValueProp = "DisplayValue";
        public const string ValueProp = "ValueMember";
        public const string IntValueProp = "IntMember";
        protected Object _enumVal;
        /// <summary>
        /// Underscores become spaces, so a value named Not_Started shows as "Not Started". A holder
        /// built with the parameterless constructor needs setEnumVal first, or this throws on the
        /// null value.
        /// </summary>
        public string DisplayValue
        {
            get
            {
                return _enumVal.ToString().Replace("_", " ");
            }
        }
        public Object ValueMember
        {
            get
            {
                return _enumVal;
            }
        }
        /// <summary>
        /// Unboxing to int works for a boxed enum whose underlying type is int. Enums based on
        /// byte, long and similar types throw InvalidCastException here.
        /// </summary>
        public int IntMember
        {
            get
            {
                return (int)_enumVal;
            }
        }
        /// <summary>
        /// If the piece count equals the number of distinct enum values, sdefault is returned; only
        /// the count is compared, not the contents. Otherwise each piece that VB IsNumeric accepts
        /// is mapped to its name, underscores become spaces, and the names are joined by commas.
        /// For an enum {Red=0, Dark_Blue=1, Green=2}, "1,0" gives "Dark Blue,Red" and "0,1,2" gives
        /// sdefault. A number with no matching name comes out as the number itself.
        /// </summary>
        public static string GetNamesFromChosenstring<t>(string sprop,string sdefault)
        {
            string[] nums = sprop.Split(',');
            int enumint;
            t enumt;
            string subs = "";
            int i = 0;
            if (nums.Count() == Enum.GetValues(typeof(t)).Cast<Object>().Distinct().Count())
            {
                return sdefault;
            }
            foreach (string inum in nums)
            {
                if (Microsoft.VisualBasic.Information.IsNumeric(inum))
                {
                    enumint = int.Parse(inum);
                    enumt = (t)Enum.ToObject(typeof(t), enumint);
                    if (i != 0)
                    {
                        subs += ",";
                    }

                    subs += (enumt.ToString().Replace("_", " "));
                    i++;
                }
            }
            return subs;

        }
    }
}
