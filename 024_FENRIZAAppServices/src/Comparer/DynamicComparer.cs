/*
 * Builds an IL compare method for T at run time from an ordered list of sort properties, and
 * exposes it both as an IComparer<T> and as a Comparison<T> delegate. Initialize parses or takes
 * the sort properties, binds them to T, emits a static (T a, T b) method that compares each
 * property in turn, and caches the delegate created from it. Compare then forwards to that
 * delegate. The small Emit helpers pick the shortest IL encoding for argument and local access,
 * and choose between call and callvirt. With no sort properties, the generated method falls back
 * to T's own CompareTo(T).
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Reflection.Emit;
using FENRIZA.AppServices.Comparer;

namespace FENRIZA.AppServices.Comparer
{
    [Serializable()]
    public sealed class DynamicComparer<T> : IComparer<T>
    {
        /// <summary>
        /// The generated method, kept next to the delegate built from it; both are replaced on each
        /// Initialize call.
        /// </summary>
        private DynamicMethod method;
        /// <summary>
        /// Delegate created from the generated method. A value read from Comparer before a later
        /// Initialize keeps the earlier ordering, because Initialize assigns a new delegate rather
        /// than changing this one.
        /// </summary>
        private Comparison<T> comparer;
        /// <summary>
        /// Comparator used in sorting
        /// </summary>
        public Comparison<T> Comparer
        {
            get { return this.comparer; }
        }
        /// <summary>
        /// All parsing and IL generation happen during construction, so later Compare calls only
        /// invoke the cached delegate.
        /// </summary>
        public DynamicComparer(string orderBy)
        {
            this.Initialize(orderBy);
        }
        public DynamicComparer(SortProperty[] sortProperties)
        {
            this.Initialize(sortProperties);
        }
        /// <summary>
        /// Initialize the dynamic comparer based on an order by clause
        /// </summary>
        /// <param name="orderBy">Example: "LastName desc, FirstName asc"</param>
        public void Initialize(string orderBy)
        {
			// Parsing yields the same array form the other overload takes, so both paths share the
			// binding and generation steps.
			this.Initialize( SortProperty.ParseOrderBy(orderBy));
        }
        /// <summary>
        /// Initialize the dynamic comparer based on a list of sort properties
        /// </summary>
        /// <param name="sortProperties">[0]=LastName Desc, [1]=FirstName Asc</param>
        public void Initialize(SortProperty[] sortProperties)
        {
			// Binding against typeof(T) comes before generation, because the emitted code reads
			// each property's Get, Field, ValueType, IsNullable and Descending.
			SortProperty.BindSortProperties(sortProperties, typeof (T));
            this.method = this.CreateDynamicCompareMethod(sortProperties);
            // The dynamic method's (T, T) -> int signature matches Comparison<T>, which is what
            // lets CreateDelegate produce this delegate type.
            this.comparer = (Comparison<T>)this.method.CreateDelegate(
                typeof(Comparison<T>));
        }
        /// <summary>
        /// Dynamically compare x and y
        /// </summary>
        /// <param name="x"></param>
        /// <param name="y"></param>
        /// <returns></returns>
        public int Compare(T x, T y)
        {
            // Only forwards the call; null handling, sort direction and tie-breaking all live
            // inside the generated IL.
            return this.comparer(x, y);
        }
        #region Dynamic Method Generation

        /// <summary>
        /// Loads an argument's address, using the one-byte operand form for indexes below 256.
        /// </summary>
        static void EmitLdarga(ILGenerator ilGen, int argIndex)
        {
            if (argIndex < 256)
            {
                ilGen.Emit(OpCodes.Ldarga_S, (byte)argIndex);
            }
            else
            {
                ilGen.Emit(OpCodes.Ldarga, argIndex);
            }
        }

        /// <summary>
        /// Loads an argument by value: indexes 0 to 3 use the dedicated no-operand opcodes, and
        /// indexes below 256 use the short form.
        /// </summary>
        static void EmitLdarg(ILGenerator ilGen, int argIndex)
        {
            switch (argIndex)
            {
                case 0:
                    ilGen.Emit(OpCodes.Ldarg_0);
                    break;
                case 1:
                    ilGen.Emit(OpCodes.Ldarg_1);
                    break;
                case 2:
                    ilGen.Emit(OpCodes.Ldarg_2);
                    break;
                case 3:
                    ilGen.Emit(OpCodes.Ldarg_3);
                    break;
                default:
                    if (argIndex < 256)
                    {
                        ilGen.Emit(OpCodes.Ldarg_S, (byte)argIndex);
                    }
                    else
                    {
                        ilGen.Emit(OpCodes.Ldarg, argIndex);
                    }
                    break;
            }
        }

        /// <summary>
        /// Loads a local's address, using the short form below 256; CreateDynamicCompareMethod uses
        /// it on struct temps so CompareTo can be called on them.
        /// </summary>
        static void EmitLdloca(ILGenerator ilGen, int localIndex)
        {
            if (localIndex < 256)
            {
                ilGen.Emit(OpCodes.Ldloca_S, (byte)localIndex);
            }
            else
            {
                ilGen.Emit(OpCodes.Ldloca, localIndex);
            }
        }

        /// <summary>
        /// Uses the same encoding choice as EmitLdarg, applied to locals.
        /// </summary>
        static void EmitLdloc(ILGenerator ilGen, int localIndex)
        {
            switch (localIndex)
            {
                case 0:
                    ilGen.Emit(OpCodes.Ldloc_0);
                    break;
                case 1:
                    ilGen.Emit(OpCodes.Ldloc_1);
                    break;
                case 2:
                    ilGen.Emit(OpCodes.Ldloc_2);
                    break;
                case 3:
                    ilGen.Emit(OpCodes.Ldloc_3);
                    break;
                default:
                    if (localIndex < 256)
                    {
                        ilGen.Emit(OpCodes.Ldloc_S, (byte)localIndex);
                    }
                    else
                    {
                        ilGen.Emit(OpCodes.Ldloc, localIndex);
                    }
                    break;
            }
        }

        /// <summary>
        /// Mirror of EmitLdloc for storing; it writes each struct temp before EmitLdloca takes that
        /// temp's address.
        /// </summary>
        static void EmitStloc(ILGenerator ilGen, int localIndex)
        {
            switch (localIndex)
            {
                case 0:
                    ilGen.Emit(OpCodes.Stloc_0);
                    break;
                case 1:
                    ilGen.Emit(OpCodes.Stloc_1);
                    break;
                case 2:
                    ilGen.Emit(OpCodes.Stloc_2);
                    break;
                case 3:
                    ilGen.Emit(OpCodes.Stloc_3);
                    break;
                default:
                    if (localIndex < 256)
                    {
                        ilGen.Emit(OpCodes.Stloc_S, (byte)localIndex);
                    }
                    else
                    {
                        ilGen.Emit(OpCodes.Stloc, localIndex);
                    }
                    break;
            }
        }

        /// <summary>
        /// Emits call when the target cannot be overridden (non-virtual or sealed) and callvirt
        /// otherwise, so an overriding getter or CompareTo on a derived type still runs.
        /// </summary>
        static void EmitCall(ILGenerator ilGen, MethodInfo method)
        {
            if (method.IsFinal || !method.IsVirtual)
            {
                ilGen.EmitCall(OpCodes.Call, method, null);
            }
            else
            {
                ilGen.EmitCall(OpCodes.Callvirt, method, null);
            }
        }
        /// <summary>
        /// A value-type T is passed by the address of its argument, because calling an instance
        /// getter on a struct needs a managed pointer. A reference-type T is loaded as the
        /// reference itself.
        /// </summary>
        static void EmitLoadArg(ILGenerator ilGen, bool isValueType, int argIndex)
        {
            if (isValueType)
            {
                EmitLdarga(ilGen, argIndex);
            }
            else
            {
                EmitLdarg(ilGen, argIndex);
            }
        }
        /// <summary>
        /// Leaves the sort value of argument argIndex on the stack. It calls the property getter
        /// when one is bound, and otherwise reads the bound field directly.
        /// </summary>
        static void EmitGet(ILGenerator ilGen, bool isValueType,
            int argIndex, SortProperty property)
        {
            EmitLoadArg(ilGen, isValueType, argIndex);
            if (property.Get != null)
            {
                EmitCall(ilGen, property.Get);
            }
            else
            {
                ilGen.Emit(OpCodes.Ldfld, property.Field);
            }
        }
        /// <summary>
        /// For each sort property in order, emits code that leaves an int on the stack, negates it
        /// for descending order and returns early on a non-zero result; the last property's result
        /// is returned as it is. Example for "LastName desc, FirstName asc": equal last names fall
        /// through to the FirstName comparison, while a LastName result of 1 is negated to -1 and
        /// returned at once.
        /// </summary>
        private DynamicMethod CreateDynamicCompareMethod(
            SortProperty[] sortProperties)
        {
            // Generated method signature:
            // static int DynamicCompare(T a, T b) {...}

            // Create the dynamic method.
            DynamicMethod dynamicMethod = new DynamicMethod("DynamicCompare",
                MethodAttributes.Static | MethodAttributes.Public,
                CallingConventions.Standard,
                typeof(int),
                new Type[] { typeof(T), typeof(T) },
                typeof(T), // Owner type.
                false);    // Do not skip visibility checks.
            // Locals are not zeroed. Each struct temp below is written by stloc before its address
            // is loaded.
            dynamicMethod.InitLocals = false;

            // Create temporary struct local variables as needed.
            // Reuse local variable when possible.
            Dictionary<Type, LocalBuilder> locals = new Dictionary<Type, LocalBuilder>();

            // Determine whether our objects are value types.
            bool argsAreValueTypes = typeof(T).IsValueType;

            // Generate code to compare based on sort property sequence.
            ILGenerator ilGen = dynamicMethod.GetILGenerator();
            // With zero properties this block is skipped and whole T values are compared in the
            // else branch.
            if (sortProperties.Length > 0)
            {
                // Shared exit: an early non-zero result jumps here with that result still on the
                // stack, directly before ret.
                Label leaveCompareMethod = ilGen.DefineLabel();

                // Counts down the remaining properties, so the last one gets no early-exit test
                // and its result is returned whatever it is.
                int i = sortProperties.Length;
                foreach (SortProperty sp in sortProperties)
                {
                    // Point where the null shortcuts rejoin the CompareTo path. It sits before the
                    // descending negation, so shortcut results are negated too.
                    Label leaveCompareField = ilGen.DefineLabel();

                    // Get the compared value's type.
                    Type valueType = sp.ValueType;

                    // Get value (struct) as x.
                    EmitGet(ilGen, argsAreValueTypes, 0, sp);

                    // Enum values are compared as boxed objects; x is boxed here and y is boxed
                    // further down.
                    if (valueType.IsEnum)
                    {
                        // Box x value (for compare later).
                        ilGen.Emit(OpCodes.Box, valueType);
                    }
                    else if (valueType.IsValueType)
                    {
                        // Nullable values stay on the stack by value for Nullable.Compare. Other
                        // structs are copied into a temp so that the instance method CompareTo can
                        // be called on the temp's address.
                        if (false == sp.IsNullable)
                        {
                            LocalBuilder local;
                            // One temp per struct type is enough, because each property's value is
                            // used up by its comparison before the next property reuses the slot.
                            if (false == locals.TryGetValue(valueType, out local))
                            {
                                local = ilGen.DeclareLocal(valueType);
                                locals.Add(valueType, local);
                            }

                            int localIndex = local.LocalIndex;

                            // Copy struct to local temp.
                            EmitStloc(ilGen, localIndex);

                            // Load struct.
                            EmitLdloca(ilGen, localIndex);
                        }
                    }
                    else
                    {
                        // Branch on reference null.
                        Label xIsNotNull = ilGen.DefineLabel();
                        // Reference values are tested for null first: both null gives 0, and only
                        // x null gives -1, each skipping CompareTo. When x is non-null, y goes to
                        // x.CompareTo whatever it holds.
                        Label yIsNotNull = ilGen.DefineLabel();

                        // Branch on x value.
                        ilGen.Emit(OpCodes.Dup);
                        // Dup keeps a copy of x for the later CompareTo call, because brtrue pops
                        // the value it tests.
                        ilGen.Emit(OpCodes.Brtrue_S, xIsNotNull);

                        // Have x null, so pop x value.
                        ilGen.Emit(OpCodes.Pop);

                        // Check y for null.
                        EmitGet(ilGen, argsAreValueTypes, 1, sp);
                        // y is loaded here only for the test, and brtrue pops it, so each shortcut
                        // leaves just its constant on the stack.
                        ilGen.Emit(OpCodes.Brtrue_S, yIsNotNull);

                        // x == null, y == null
                        ilGen.Emit(OpCodes.Ldc_I4_0);
                        ilGen.Emit(OpCodes.Br_S, leaveCompareField);

                        ilGen.MarkLabel(yIsNotNull);

                        // x == null, y != null
                        ilGen.Emit(OpCodes.Ldc_I4_M1);
                        // When Descending is set this -1 is later negated to 1, so nulls sort
                        // first in ascending order and last in descending order.
                        ilGen.Emit(OpCodes.Br_S, leaveCompareField);

                        // Have x value, so mark location of code.
                        ilGen.MarkLabel(xIsNotNull);
                    }

                    // Get value (struct) or reference as y.
                    EmitGet(ilGen, argsAreValueTypes, 1, sp);
                    // y gets the same boxing as x, so both operands of the enum comparison are
                    // objects.
                    if (valueType.IsEnum)
                    {
                        // Box y value (for compare later).
                        ilGen.Emit(OpCodes.Box, valueType);
                    }

                    // The first generic argument U of ValueType selects the static
                    // Nullable.Compare<U>. It takes both values directly and orders a null before
                    // any value.
                    if (sp.IsNullable)
                    {
                        //Nullable<Type>.Compare(a, b);
                        MethodInfo info = typeof(Nullable).GetMethod("Compare");

                        info = info.MakeGenericMethod(valueType.GetGenericArguments()[0]);

                        ilGen.EmitCall(OpCodes.Call, info, null);
                        
                    }
                    else
                    {
                        // Looks up the CompareTo overload that takes the value's own type, e.g.
                        // string.CompareTo(string). The target (x, or its address for structs) and
                        // y are already on the stack.
                        MethodInfo info = valueType.GetMethod("CompareTo",
                            new Type[] { valueType });
                        EmitCall(ilGen, info);
                    }

                    ilGen.MarkLabel(leaveCompareField);

                    // Negate result if sp is Descending.
                    if (sp.Descending)
                    {
                        // Flips the sign, e.g. 1 becomes -1, so larger values sort first.
                        ilGen.Emit(OpCodes.Neg);
                    }

                    // If this compare is not last compare, check result of comparing
                    // fields and if not 0, leave; otherwise, compare the next field(s).
                    if (--i > 0)
                    {
                        // Dup keeps the result to return. Brtrue leaves when the result is
                        // non-zero; otherwise pop drops the zero and the next property starts on
                        // an empty stack.
                        ilGen.Emit(OpCodes.Dup);
                        ilGen.Emit(OpCodes.Brtrue, leaveCompareMethod);
                        ilGen.Emit(OpCodes.Pop);
                    }
                }
                ilGen.MarkLabel(leaveCompareMethod);
            }
            else
            {
                // No sort properties: T's own CompareTo(T) decides the order. a is passed by
                // address for value types, and b is loaded by value as the argument.
                EmitLoadArg(ilGen, argsAreValueTypes, 0);
                ilGen.Emit(OpCodes.Ldarg_1);
                MethodInfo info = typeof(T).GetMethod("CompareTo", new Type[] { typeof(T) });
                EmitCall(ilGen, info);
            }
            // Signal end-of-method.
            ilGen.Emit(OpCodes.Ret);

            return dynamicMethod;
        }

        #endregion
    }
}
