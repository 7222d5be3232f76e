// Stand-in for the PowerBuilder .NET runtime (Sybase.PowerBuilder), which can't be had: the metadata
// attributes that the generated code of 018 puts on its classes, members and arguments. They only hold
// what they are given; PBGroup (the PowerBuilder class name) and PBFieldInfoCollection (initial values
// such as a DataStore's DataObject) are read by the session and the DataStore.
using System;

namespace Sybase.PowerBuilder
{
    /// <summary>PowerBuilder class name and kind of a generated class: (name, group type, description, source, conditional, target).</summary>
    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBGroupAttribute : Attribute
    {
        public PBGroupAttribute(params object[] args)
        {
            Args = args ?? new object[0];
            if (Args.Length > 0) SystemName = Args[0] as string;
            if (Args.Length > 1 && Args[1] is PBGroupType) SystemGroupType = (PBGroupType)Args[1];
        }
        public object[] Args { get; private set; }
        public string SystemName { get; set; }
        public PBGroupType SystemGroupType { get; set; }
        public string Description { get; set; }
        public string DefinitionSourceFile { get; set; }
        public string Conditional { get; set; }
        public string Target { get; set; }
    }

    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBEventAttribute : Attribute
    {
        public PBEventAttribute(params object[] args) { Args = args; }
        public object[] Args { get; private set; }
    }

    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBFunctionAttribute : Attribute
    {
        public PBFunctionAttribute(params object[] args) { Args = args; }
        public object[] Args { get; private set; }
        public PBModifier modifier { get; set; }
        public PBFunctionType functiontype { get; set; }
        public string[] arrPBTypes { get; set; }
        public PBModifier iMod { get; set; }
        public PBFunctionType iType { get; set; }
    }

    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBVariableAttribute : Attribute
    {
        public PBVariableAttribute(params object[] args) { Args = args; }
        public object[] Args { get; private set; }
        public string Description { get; set; }
        public string Name { get; set; }
        public PBModifier Modifier { get; set; }
        public string Declaration { get; set; }
        public bool InstanceVariable { get; set; }
        public string Initializer { get; set; }
        public string TypeName { get; set; }
        public string TypeDefinitionName { get; set; }
    }

    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBConstantAttribute : Attribute
    {
    }

    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBReadOnlyAttribute : Attribute
    {
        public PBReadOnlyAttribute() { }
        public PBReadOnlyAttribute(int flag) { }
    }

    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBNoImplementAttribute : Attribute
    {
    }

    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBAutoInstantiateAttribute : Attribute
    {
    }

    /// <summary>Element type (and fixed bounds) of an array member.</summary>
    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBArrayAttribute : Attribute
    {
        public PBArrayAttribute(Type elementType, params int[] bounds) { ElementType = elementType; Bounds = bounds; }
        public Type ElementType { get; private set; }
        public int[] Bounds { get; private set; }
    }

    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBEventTokenAttribute : Attribute
    {
        public PBEventTokenAttribute() { }
        public PBEventTokenAttribute(PBEventTokens token) { EventTokenBits = token; }
        public PBEventTokenAttribute(int token) { EventTokenBits = (PBEventTokens)token; }
        public PBEventTokens EventTokenBits { get; set; }
    }

    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBActualArgumentAttribute : Attribute
    {
        public PBTypeAttribute Type { get; set; }
        public bool Required { get; set; }
    }

    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBArgumentAttribute : Attribute
    {
        public PBArgumentAttribute(PBArgumentType type) { Type = type; }
        public PBArgumentType Type { get; private set; }
    }

    /// <summary>Initial values of the class's fields, as (name, value, type) triples; a DataStore reads its DataObject here.</summary>
    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBFieldInfoCollectionAttribute : Attribute
    {
        public PBFieldInfoCollectionAttribute(params object[] fields) { Fields = fields ?? new object[0]; }
        public object[] Fields { get; private set; }

        public object GetValue(string name)
        {
            for (int i = 0; i + 1 < Fields.Length; i += 3)
                if (string.Equals(Fields[i] as string, name, StringComparison.OrdinalIgnoreCase)) return Fields[i + 1];
            return null;
        }
    }

    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBStructureLayoutAttribute : Attribute
    {
        public PBStructureLayoutAttribute(string name) { Name = name; }
        public string Name { get; private set; }
    }

    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBAnyOperatorAttribute : Attribute
    {
        public PBAnyOperatorAttribute(PBAnyOperatorType type) { Type = type; }
        public PBAnyOperatorType Type { get; private set; }
    }

    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBNameAttribute : Attribute
    {
        public PBNameAttribute(string name) { Name = name; }
        public string Name { get; private set; }
    }

    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBExportHeaderAttribute : Attribute
    {
        public PBExportHeaderAttribute(string name, string library) { Name = name; Library = library; }
        public string Name { get; private set; }
        public string Library { get; private set; }
    }

    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBExportCommentsAttribute : Attribute
    {
        public PBExportCommentsAttribute(string comments) { Comments = comments; }
        public string Comments { get; private set; }
    }

    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class PBVarDeclNameAttribute : Attribute
    {
        public PBVarDeclNameAttribute(string typeName, string name) { TypeName = typeName; Name = name; }
        public string TypeName { get; private set; }
        public string Name { get; private set; }
    }

    [AttributeUsage(AttributeTargets.All, AllowMultiple = true, Inherited = false)]
    public sealed class TypeAttribute : Attribute
    {
        public TypeAttribute(string name) { Name = name; }
        public string Name { get; private set; }
    }
}
