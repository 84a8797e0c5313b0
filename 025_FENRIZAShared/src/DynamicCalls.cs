/*
 * Compiles reflection access into delegates. Each factory emits a small DynamicMethod whose IL
 * casts or unboxes the object argument to the declaring type, runs the constructor, accessor or
 * field instruction, and boxes or unboxes values so that every delegate takes and returns object.
 * The dynamic methods skip visibility checks, so private constructors, accessors and fields are
 * reachable. FindField supplies the FieldInfo the field factories take, and DynamicBuilder
 * combines these factories to fill objects from data rows; CreateMemoryStream is a separate stream
 * copier.
 */
using System;
using System.IO;
using System.Reflection;
using System.Reflection.Emit;

namespace FENRIZA.Shared
{
    /// <summary>Reads a property or field of the target through a compiled delegate.</summary>
    public delegate object FastPropertyGetHandler(object target);

    /// <summary>Writes a property of the target through a compiled delegate.</summary>
    public delegate void FastPropertySetHandler(object target, object parameter);

    /// <summary>Writes a field of the target through a compiled delegate.</summary>
    public delegate void FastFieldSetHandler(object target, object value);

    /// <summary>Creates a new instance through its parameterless constructor.</summary>
    public delegate object InstantiateObjectHandler();

    /// <summary>
    /// Builds getters, setters and constructors as DynamicMethods so that repeated reflection calls cost
    /// no more than a delegate call.
    /// </summary>
    public static class DynamicCalls
    {
        /// <summary>
        /// The instance field of that name (any case, any access) on the type or the nearest base class
        /// declaring it; private fields of base classes included.
        /// </summary>
        public static FieldInfo FindField(Type type, string name)
        {
            // Walks up one class at a time because DeclaredOnly limits each lookup to one type;
            // this is how private fields of base classes are found, which a single lookup on the
            // derived type would miss.
            for (Type t = type; t != null && t != typeof(object); t = t.BaseType)
            {
                // If a type declares two fields whose names differ only in case, this lookup
                // throws AmbiguousMatchException instead of picking one.
                FieldInfo field = t.GetField(name, BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.IgnoreCase | BindingFlags.DeclaredOnly);
                if (field != null)
                    return field;
            }
            // Null when no class in the chain below object declares it; DynamicBuilder then
            // retries with "_" + name.
            return null;
        }

        /// <summary>
        /// Looks up a parameterless constructor of any access and compiles a delegate that calls it
        /// and returns the new object as object.
        /// </summary>
        public static InstantiateObjectHandler CreateInstantiateObjectHandler(Type type)
        {
            ConstructorInfo constructorInfo = type.GetConstructor(BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance, null, Type.EmptyTypes, null);
            if (constructorInfo == null)
            {
                throw new ApplicationException(string.Format("The type {0} must declare an empty constructor (the constructor may be private, internal, protected, protected internal, or public).", type));
            }

            // Owned by the type and created with skipVisibility true, so the emitted newobj may
            // call a private or protected constructor.
            DynamicMethod dynamicMethod = new DynamicMethod("InstantiateObject", MethodAttributes.Static | MethodAttributes.Public, CallingConventions.Standard, typeof(object), null, type, true);
            ILGenerator generator = dynamicMethod.GetILGenerator();
            generator.Emit(OpCodes.Newobj, constructorInfo);
            // A struct instance must be boxed to match the object return type.
            if (type.IsValueType)
                generator.Emit(OpCodes.Box, type);
            generator.Emit(OpCodes.Ret);
            return (InstantiateObjectHandler)dynamicMethod.CreateDelegate(typeof(InstantiateObjectHandler));
        }

        /// <summary>
        /// Compiles a getter delegate; passing true to GetGetMethod accepts a non-public getter
        /// too.
        /// </summary>
        public static FastPropertyGetHandler GetPropertyGetter(PropertyInfo propInfo)
        {
            MethodInfo getMethod = propInfo.GetGetMethod(true);
            if (getMethod == null)
                throw new ArgumentException("Property " + propInfo.Name + " has no getter.");

            DynamicMethod dynamicMethod = new DynamicMethod("Get_" + propInfo.Name, typeof(object), new Type[] { typeof(object) }, propInfo.DeclaringType.Module, true);
            ILGenerator il = dynamicMethod.GetILGenerator();
            // A static getter needs no instance, so the target argument is then ignored.
            if (!getMethod.IsStatic)
            {
                il.Emit(OpCodes.Ldarg_0);
                EmitCastToReference(il, propInfo.DeclaringType);
            }
            // callvirt is used for reference types, which also throws NullReferenceException for a
            // null target; structs and statics need a plain call.
            il.EmitCall(getMethod.IsStatic || propInfo.DeclaringType.IsValueType ? OpCodes.Call : OpCodes.Callvirt, getMethod, null);
            EmitBoxIfNeeded(il, getMethod.ReturnType);
            il.Emit(OpCodes.Ret);
            return (FastPropertyGetHandler)dynamicMethod.CreateDelegate(typeof(FastPropertyGetHandler));
        }

        /// <summary>
        /// Compiles a setter delegate; the value argument must already be of the property's exact
        /// type, since unboxing does not convert (a boxed int fails for a long property), which is
        /// why DynamicBuilder converts before calling it.
        /// </summary>
        public static FastPropertySetHandler GetPropertySetter(PropertyInfo propInfo)
        {
            MethodInfo setMethod = propInfo.GetSetMethod(true);
            if (setMethod == null)
                throw new ArgumentException("Property " + propInfo.Name + " has no setter.");

            DynamicMethod dynamicMethod = new DynamicMethod("Set_" + propInfo.Name, null, new Type[] { typeof(object), typeof(object) }, propInfo.DeclaringType.Module, true);
            ILGenerator il = dynamicMethod.GetILGenerator();
            if (!setMethod.IsStatic)
            {
                il.Emit(OpCodes.Ldarg_0);
                // For a struct, Unbox yields a pointer into the boxed object passed in, so the
                // setter changes that boxed instance itself, not a copy.
                EmitCastToReference(il, propInfo.DeclaringType);
            }
            il.Emit(OpCodes.Ldarg_1);
            // Unboxing null to a non-nullable value type throws NullReferenceException, and an
            // object of the wrong type throws InvalidCastException.
            EmitUnboxIfNeeded(il, setMethod.GetParameters()[0].ParameterType);
            il.EmitCall(setMethod.IsStatic || propInfo.DeclaringType.IsValueType ? OpCodes.Call : OpCodes.Callvirt, setMethod, null);
            il.Emit(OpCodes.Ret);
            return (FastPropertySetHandler)dynamicMethod.CreateDelegate(typeof(FastPropertySetHandler));
        }

        public static FastPropertyGetHandler CreateFieldGetHandler(Type type, FieldInfo fieldInfo)
        {
            DynamicMethod dynamicMethod = new DynamicMethod("GetField_" + fieldInfo.Name, typeof(object), new Type[] { typeof(object) }, fieldInfo.DeclaringType.Module, true);
            ILGenerator il = dynamicMethod.GetILGenerator();
            // A static field is loaded without touching the target argument.
            if (fieldInfo.IsStatic)
            {
                il.Emit(OpCodes.Ldsfld, fieldInfo);
            }
            else
            {
                il.Emit(OpCodes.Ldarg_0);
                EmitCastToReference(il, fieldInfo.DeclaringType);
                il.Emit(OpCodes.Ldfld, fieldInfo);
            }
            EmitBoxIfNeeded(il, fieldInfo.FieldType);
            il.Emit(OpCodes.Ret);
            return (FastPropertyGetHandler)dynamicMethod.CreateDelegate(typeof(FastPropertyGetHandler));
        }

        public static FastFieldSetHandler CreateSetHandler(Type type, FieldInfo fieldInfo)
        {
            DynamicMethod dynamicMethod = new DynamicMethod("SetField_" + fieldInfo.Name, null, new Type[] { typeof(object), typeof(object) }, fieldInfo.DeclaringType.Module, true);
            ILGenerator il = dynamicMethod.GetILGenerator();
            // Static fields skip loading the target; stsfld below then ignores it.
            if (!fieldInfo.IsStatic)
            {
                il.Emit(OpCodes.Ldarg_0);
                EmitCastToReference(il, fieldInfo.DeclaringType);
            }
            il.Emit(OpCodes.Ldarg_1);
            EmitUnboxIfNeeded(il, fieldInfo.FieldType);
            il.Emit(fieldInfo.IsStatic ? OpCodes.Stsfld : OpCodes.Stfld, fieldInfo);
            il.Emit(OpCodes.Ret);
            return (FastFieldSetHandler)dynamicMethod.CreateDelegate(typeof(FastFieldSetHandler));
        }

        /// <summary>
        /// Copies a stream from its start into a new MemoryStream, which is left at position 0.
        /// The source position is put back where it was when the stream can seek.
        /// </summary>
        public static MemoryStream CreateMemoryStream(Stream sourceStream)
        {
            // Null in gives null out.
            if (sourceStream == null)
                return null;
            MemoryStream memoryStream = new MemoryStream();
            long position = 0;
            // A non-seekable stream is copied from its current position onward, since it cannot be
            // rewound.
            if (sourceStream.CanSeek)
            {
                position = sourceStream.Position;
                sourceStream.Position = 0;
            }
            sourceStream.CopyTo(memoryStream);
            if (sourceStream.CanSeek)
                sourceStream.Position = position;
            // Rewound so the caller reads the copy from its first byte.
            memoryStream.Position = 0;
            return memoryStream;
        }

        /// <summary>
        /// Prepares the "this" for a call or field access: a struct needs a pointer into its box
        /// (Unbox), a class a checked cast.
        /// </summary>
        private static void EmitCastToReference(ILGenerator il, Type type)
        {
            if (type.IsValueType)
                il.Emit(OpCodes.Unbox, type);
            else
                il.Emit(OpCodes.Castclass, type);
        }

        private static void EmitBoxIfNeeded(ILGenerator il, Type type)
        {
            if (type.IsValueType)
                il.Emit(OpCodes.Box, type);
        }

        /// <summary>
        /// Prepares a value argument: Unbox_Any yields the struct value itself, unlike Unbox above,
        /// which yields a pointer.
        /// </summary>
        private static void EmitUnboxIfNeeded(ILGenerator il, Type type)
        {
            if (type.IsValueType)
                il.Emit(OpCodes.Unbox_Any, type);
            else
                il.Emit(OpCodes.Castclass, type);
        }
    }
}
