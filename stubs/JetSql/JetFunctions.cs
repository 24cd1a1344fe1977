// Stand-in for the Jet 4.0 OLE DB engine: Jet's expression functions (Val, Str, Len, Left, Right, IsNull, Round and the + operator) as SQLite functions.
using System;
using System.Globalization;
using Microsoft.VisualBasic;
using Mono.Data.Sqlite;

namespace JetSql
{
    internal static class JetFunctions
    {
        internal static void Register()
        {
            foreach (Type t in typeof(JetFunctions).GetNestedTypes(System.Reflection.BindingFlags.NonPublic))
                SqliteFunction.RegisterFunction(t);
        }

        static bool IsNull(object v)
        {
            return v == null || v is DBNull;
        }

        static string Text(object v)
        {
            return Convert.ToString(v, CultureInfo.InvariantCulture);
        }

        static double Number(object v)
        {
            return Convert.ToDouble(v, CultureInfo.InvariantCulture);
        }

        /// <summary>Val: the number at the start of the text (spaces skipped, "." as decimal point).</summary>
        [SqliteFunction(Name = "jet_val", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class Val : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                object v = args[0];
                if (IsNull(v))
                    return DBNull.Value;
                return v is string ? Conversion.Val((string)v) : Number(v);
            }
        }

        /// <summary>Str: the number as text with a leading space for the sign.</summary>
        [SqliteFunction(Name = "jet_str", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class Str : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                return IsNull(args[0]) ? (object)DBNull.Value : Conversion.Str(Number(args[0]));
            }
        }

        [SqliteFunction(Name = "jet_len", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class Len : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                return IsNull(args[0]) ? (object)DBNull.Value : (long)Text(args[0]).Length;
            }
        }

        [SqliteFunction(Name = "jet_left", Arguments = 2, FuncType = FunctionType.Scalar)]
        sealed class Left : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                return IsNull(args[0]) ? (object)DBNull.Value : Strings.Left(Text(args[0]), Convert.ToInt32(args[1]));
            }
        }

        [SqliteFunction(Name = "jet_right", Arguments = 2, FuncType = FunctionType.Scalar)]
        sealed class Right : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                return IsNull(args[0]) ? (object)DBNull.Value : Strings.Right(Text(args[0]), Convert.ToInt32(args[1]));
            }
        }

        /// <summary>IsNull(x): Jet's True (-1) when x is Null.</summary>
        [SqliteFunction(Name = "jet_isnull", Arguments = 1, FuncType = FunctionType.Scalar)]
        sealed class IsNullFunction : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                return IsNull(args[0]) ? -1L : 0L;
            }
        }

        /// <summary>Round(x[, n]): rounds half to even, as Jet does.</summary>
        [SqliteFunction(Name = "jet_round", Arguments = -1, FuncType = FunctionType.Scalar)]
        sealed class Round : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                if (IsNull(args[0]))
                    return DBNull.Value;
                return Math.Round(Number(args[0]), args.Length > 1 ? Convert.ToInt32(args[1]) : 0);
            }
        }

        /// <summary>a + b: text joined to text, otherwise numbers added (text read as a number); Null if either is Null.</summary>
        [SqliteFunction(Name = "jet_add", Arguments = 2, FuncType = FunctionType.Scalar)]
        sealed class Add : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                object a = args[0], b = args[1];
                if (IsNull(a) || IsNull(b))
                    return DBNull.Value;
                if (a is string && b is string)
                    return (string)a + (string)b;
                if (a is long && b is long)
                    return (long)a + (long)b;
                return Number(a) + Number(b);
            }
        }
    }
}
