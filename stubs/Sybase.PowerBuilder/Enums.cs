// Stand-in for the PowerBuilder .NET runtime (Sybase.PowerBuilder), which can't be had: the enumerated
// types and their value wrappers (XValue), with the member spellings that 018 uses.
using System;

namespace Sybase.PowerBuilder
{
    public enum VariableTypeKind
    {
        CONSTANT = 0,
        Constant = 1,
        DATASTORE = 2,
        GLOBAL = 3,
        GLOBALVARIABLE = 4,
        Global = 5,
        INSTANCE = 6,
        Instance = 7,
        InstanceVariable = 8,
        NonVisualObject = 9,
        PRIMITIVE = 10,
        SHAREDVARIABLE = 11,
        ServerVariable = 12,
        Shared = 13,
        VARIABLE = 14,
        globalreadonly = 15,
        kInstanceVar = 16,
    }

    public enum PBVariableTypeKind
    {
        instance = 0,
    }

    public enum PBModifier
    {
        CONSTANT = 0,
        Constant = 1,
        DefaultAccess = 2,
        NONE = 3,
        None = 4,
        PROTECTED = 5,
        PUBLIC = 6,
        Private = 7,
        Prot = 8,
        Protected = 9,
        ProtectedAccess = 10,
        Public = 11,
        PublicAccess = 12,
        Undefined = 13,
        kPublic = 14,
        none = 15,
        pbpublic = 16,
        protect = 17,
        @public = 18,
    }

    public enum PBGroupType
    {
        ANCESTOR = 0,
        Ancestor = 1,
        Application = 2,
        Class = 3,
        CodePage = 4,
        Component = 5,
        CustomClass = 6,
        DATASTORE = 7,
        DATATYPE = 8,
        DataObject = 9,
        DataStore = 10,
        DataWindow = 11,
        Datastore = 12,
        Datawindow = 13,
        Exe = 14,
        File = 15,
        Function = 16,
        GDeclaration = 17,
        GLOBAL = 18,
        Global = 19,
        Group = 20,
        GroupInstanceNonVisual = 21,
        INotVisual = 22,
        Module = 23,
        NONVISUAL = 24,
        NONVISUALOBJECT = 25,
        NON_VISUAL_OBJECT = 26,
        NORMAL = 27,
        NVO = 28,
        N_NVO = 29,
        Navigation = 30,
        NonVisObjType = 31,
        NonVisual = 32,
        NonVisualObject = 33,
        NonVisualType = 34,
        Nonvisual = 35,
        NvoService = 36,
        OBJECT = 37,
        Object = 38,
        OtherObjects = 39,
        PBApplication = 40,
        PBDataWindow = 41,
        PBNVO = 42,
        PBNonVisualObject = 43,
        PBOBJECTNONVISUAL = 44,
        PBObject = 45,
        PBStructure = 46,
        PBWindow = 47,
        POWEROBJECT = 48,
        Plugin = 49,
        PowerObject = 50,
        PrivateType = 51,
        Root = 52,
        Standard = 53,
        Structure = 54,
        TYPE = 55,
        Transaction = 56,
        Type = 57,
        UOProject = 58,
        USER = 59,
        USERDEFINED = 60,
        USEROBJECT = 61,
        UserObject = 62,
        Userobject = 63,
        W_OBJECT = 64,
        dataobject = 65,
        datastore = 66,
        datawindowobject = 67,
        nonvisualobject = 68,
        pbSuperclassCodeType = 69,
        u_nonvisual = 70,
        userobject = 71,
        @object = 72,
    }

    public enum PBFunctionType
    {
        EXTERNAL = 0,
        External = 1,
        FUNCTION = 2,
        Function = 3,
        FunctionInstanceType = 4,
        Integer = 5,
        None = 6,
        ObjectFunction = 7,
        PBDWObjectFunctions = 8,
        PBDynamicFunction = 9,
        Primitive = 10,
        PrivateFunction = 11,
        Protected = 12,
        Public = 13,
        Subroutine = 14,
        USER = 15,
        User = 16,
        UserFunction = 17,
        Virtual = 18,
        function = 19,
        integerfunc = 20,
        kUserFunction = 21,
        PBFunctionType = 22,
    }

    public enum PBEventTokens
    {
        BASECONS = 1,
        CONSTRUCTOR = 2,
        Close = 3,
        Constructor = 4,
        DESTRUCTOR = 5,
        Destructor = 6,
        EvtConstruct = 7,
        EvtDestruct = 8,
        Load = 9,
        Long = 10,
        OKToDestroyCallBack = 11,
        PBDestructor = 12,
        PBED_DESTRUCTOR = 13,
        PBORCA_CONSTRUCTOR = 14,
        PBORCA_DWPREUPDATEBEGIN = 15,
        PBORCA_DWUPDATEEND = 16,
        RETURN_VALUE = 17,
        SQLPREVIEW = 18,
        SQLPreview = 19,
        SYSTEM = 20,
        Scriptend = 21,
        TOK_CONSTRUCTOR_DS = 22,
        TOK_DESTRUCTOR = 23,
        UPDATEEND = 24,
        USER = 25,
        Unsigned = 26,
        VALUE_CHANGE = 27,
        ancestor = 28,
        constructor = 29,
        destructor = 30,
        ev_destructor = 31,
        nResume = 32,
        pbm_constructor = 33,
        pbm_destructor = 34,
        pbm_dwnretrieveend = 35,
        pbm_dwnsql = 36,
        pbm_dwnupdateend = 37,
        pbm_dwnupdatestart = 38,
        ref_original = 39,
        updateend = 40,
        updatestart = 41,
    }

    public enum PBTypeAttribute
    {
        READONLY_LOCAL_VARIABLE = 0,
    }

    public enum PBAnyOperatorType
    {
        PBunboundedarray = 0,
    }

    public enum PBArgumentType
    {
        Reference = 0,
        Value = 1,
    }

    public enum ParameterStyle
    {
        ByValue = 0,
        In = 1,
        Ref = 2,
        Reference = 3,
        Value = 4,
    }

    public enum RuntimeErrorCode
    {
        DLLENTRYPOINTNOTFOUND = 0,
        DLLNOTFOUND = 1,
        DivideByZero = 2,
        ERR_DYNAMIC_UNRESOLVED = 3,
        ERR_NO_ENTRY = 4,
        E_CALL_RUNTIME_EXTERNAL_FUNCTIONNOTFOUND = 5,
        E_CALL_RUNTIME_EXTERNAL_LOADLIBERRORS = 6,
        ExternalFunctionNotExist = 7,
        Function_DllLoadFailure = 8,
        Function_Notfound = 9,
        NullObjectReferenceEncountered = 10,
        SubscriptOutOfRange = 11,
        UnableLoadLibrary = 12,
        UnableToFindDLL = 13,
        UnableToFindEntryPoint = 14,
    }

    public enum PBDWBuffer
    {
        Primary = 0,
        Delete = 1,
        Filter = 2,
    }

    /// <summary>A PBDWBuffer value as PowerScript holds it: it may be null.</summary>
    public class PBDWBufferValue
    {
        public readonly PBDWBuffer? Value;
        public PBDWBufferValue() { }
        public PBDWBufferValue(PBDWBuffer value) { Value = value; }
        public PBDWBufferValue(PBDWBuffer? value) { Value = value; }
        public static PBDWBufferValue fromValue(int value) { return new PBDWBufferValue((PBDWBuffer)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBDWBufferValue(PBDWBuffer value) { return new PBDWBufferValue(value); }
        public static implicit operator PBDWBufferValue(PBDWBuffer? value) { return new PBDWBufferValue(value); }
        public static implicit operator PBDWBuffer(PBDWBufferValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBDWBufferValue value) { return new PBAny(value); }
        public static explicit operator PBDWBufferValue(PBAny value) { return value.Value as PBDWBufferValue ?? (value.Value is PBDWBuffer ? new PBDWBufferValue((PBDWBuffer)value.Value) : new PBDWBufferValue()); }
        public static bool operator ==(PBDWBufferValue a, PBDWBufferValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBDWBufferValue a, PBDWBufferValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBDWBufferValue && this == (PBDWBufferValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    public enum PBDWItemStatus
    {
        NotModified = 0,
        DataModified = 1,
        New = 2,
        NewModified = 3,
    }

    /// <summary>A PBDWItemStatus value as PowerScript holds it: it may be null.</summary>
    public class PBDWItemStatusValue
    {
        public readonly PBDWItemStatus? Value;
        public PBDWItemStatusValue() { }
        public PBDWItemStatusValue(PBDWItemStatus value) { Value = value; }
        public PBDWItemStatusValue(PBDWItemStatus? value) { Value = value; }
        public static PBDWItemStatusValue fromValue(int value) { return new PBDWItemStatusValue((PBDWItemStatus)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBDWItemStatusValue(PBDWItemStatus value) { return new PBDWItemStatusValue(value); }
        public static implicit operator PBDWItemStatusValue(PBDWItemStatus? value) { return new PBDWItemStatusValue(value); }
        public static implicit operator PBDWItemStatus(PBDWItemStatusValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBDWItemStatusValue value) { return new PBAny(value); }
        public static explicit operator PBDWItemStatusValue(PBAny value) { return value.Value as PBDWItemStatusValue ?? (value.Value is PBDWItemStatus ? new PBDWItemStatusValue((PBDWItemStatus)value.Value) : new PBDWItemStatusValue()); }
        public static bool operator ==(PBDWItemStatusValue a, PBDWItemStatusValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBDWItemStatusValue a, PBDWItemStatusValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBDWItemStatusValue && this == (PBDWItemStatusValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    public enum PBEncoding
    {
        ANSI = 0,
        UTF8 = 1,
        Utf8 = 1,
        UTF_8 = 1,
        UTF16LE = 2,
        EncodingUTF16LE = 2,
        UTF16LittleEndian = 2,
        UTF16BE = 3,
    }

    /// <summary>A PBEncoding value as PowerScript holds it: it may be null.</summary>
    public class PBEncodingValue
    {
        public readonly PBEncoding? Value;
        public PBEncodingValue() { }
        public PBEncodingValue(PBEncoding value) { Value = value; }
        public PBEncodingValue(PBEncoding? value) { Value = value; }
        public static PBEncodingValue fromValue(int value) { return new PBEncodingValue((PBEncoding)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBEncodingValue(PBEncoding value) { return new PBEncodingValue(value); }
        public static implicit operator PBEncodingValue(PBEncoding? value) { return new PBEncodingValue(value); }
        public static implicit operator PBEncoding(PBEncodingValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBEncodingValue value) { return new PBAny(value); }
        public static explicit operator PBEncodingValue(PBAny value) { return value.Value as PBEncodingValue ?? (value.Value is PBEncoding ? new PBEncodingValue((PBEncoding)value.Value) : new PBEncodingValue()); }
        public static bool operator ==(PBEncodingValue a, PBEncodingValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBEncodingValue a, PBEncodingValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBEncodingValue && this == (PBEncodingValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    /// <summary>
    /// This stub names four icons; PowerScript's Icon enumerated type, as MessageBox takes it, also
    /// has None!.
    /// </summary>
    public enum PBIcon
    {
        Information = 0,
        StopSign = 1,
        Exclamation = 2,
        Question = 3,
    }

    /// <summary>A PBIcon value as PowerScript holds it: it may be null.</summary>
    public class PBIconValue
    {
        public readonly PBIcon? Value;
        public PBIconValue() { }
        public PBIconValue(PBIcon value) { Value = value; }
        public PBIconValue(PBIcon? value) { Value = value; }
        public static PBIconValue fromValue(int value) { return new PBIconValue((PBIcon)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBIconValue(PBIcon value) { return new PBIconValue(value); }
        public static implicit operator PBIconValue(PBIcon? value) { return new PBIconValue(value); }
        public static implicit operator PBIcon(PBIconValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBIconValue value) { return new PBAny(value); }
        public static explicit operator PBIconValue(PBAny value) { return value.Value as PBIconValue ?? (value.Value is PBIcon ? new PBIconValue((PBIcon)value.Value) : new PBIconValue()); }
        public static bool operator ==(PBIconValue a, PBIconValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBIconValue a, PBIconValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBIconValue && this == (PBIconValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    /// <summary>
    /// This stub names only OK, YesNo and RetryCancel; PowerScript's Button enumerated type also
    /// has OKCancel!, YesNoCancel! and AbortRetryIgnore!.
    /// </summary>
    public enum PBButton
    {
        OK = 0,
        Ok = 0,
        YesNo = 2,
        RetryCancel = 4,
    }

    /// <summary>A PBButton value as PowerScript holds it: it may be null.</summary>
    public class PBButtonValue
    {
        public readonly PBButton? Value;
        public PBButtonValue() { }
        public PBButtonValue(PBButton value) { Value = value; }
        public PBButtonValue(PBButton? value) { Value = value; }
        public static PBButtonValue fromValue(int value) { return new PBButtonValue((PBButton)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBButtonValue(PBButton value) { return new PBButtonValue(value); }
        public static implicit operator PBButtonValue(PBButton? value) { return new PBButtonValue(value); }
        public static implicit operator PBButton(PBButtonValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBButtonValue value) { return new PBAny(value); }
        public static explicit operator PBButtonValue(PBAny value) { return value.Value as PBButtonValue ?? (value.Value is PBButton ? new PBButtonValue((PBButton)value.Value) : new PBButtonValue()); }
        public static bool operator ==(PBButtonValue a, PBButtonValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBButtonValue a, PBButtonValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBButtonValue && this == (PBButtonValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    /// <summary>
    /// This stub names only Arrow and the hourglass; PowerScript's Pointer enumerated type also has
    /// other shapes, such as Cross! and IBeam!.
    /// </summary>
    public enum PBPointer
    {
        Arrow = 0,
        HourGlass = 8,
        Hourglass = 8,
    }

    /// <summary>A PBPointer value as PowerScript holds it: it may be null.</summary>
    public class PBPointerValue
    {
        public readonly PBPointer? Value;
        public PBPointerValue() { }
        public PBPointerValue(PBPointer value) { Value = value; }
        public PBPointerValue(PBPointer? value) { Value = value; }
        public static PBPointerValue fromValue(int value) { return new PBPointerValue((PBPointer)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBPointerValue(PBPointer value) { return new PBPointerValue(value); }
        public static implicit operator PBPointerValue(PBPointer? value) { return new PBPointerValue(value); }
        public static implicit operator PBPointer(PBPointerValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBPointerValue value) { return new PBAny(value); }
        public static explicit operator PBPointerValue(PBAny value) { return value.Value as PBPointerValue ?? (value.Value is PBPointer ? new PBPointerValue((PBPointer)value.Value) : new PBPointerValue()); }
        public static bool operator ==(PBPointerValue a, PBPointerValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBPointerValue a, PBPointerValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBPointerValue && this == (PBPointerValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    public enum PBOsTypes
    {
        Windows = 0,
        WindowsNT = 1,
    }

    /// <summary>A PBOsTypes value as PowerScript holds it: it may be null.</summary>
    public class PBOsTypesValue
    {
        public readonly PBOsTypes? Value;
        public PBOsTypesValue() { }
        public PBOsTypesValue(PBOsTypes value) { Value = value; }
        public PBOsTypesValue(PBOsTypes? value) { Value = value; }
        public static PBOsTypesValue fromValue(int value) { return new PBOsTypesValue((PBOsTypes)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBOsTypesValue(PBOsTypes value) { return new PBOsTypesValue(value); }
        public static implicit operator PBOsTypesValue(PBOsTypes? value) { return new PBOsTypesValue(value); }
        public static implicit operator PBOsTypes(PBOsTypesValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBOsTypesValue value) { return new PBAny(value); }
        public static explicit operator PBOsTypesValue(PBAny value) { return value.Value as PBOsTypesValue ?? (value.Value is PBOsTypes ? new PBOsTypesValue((PBOsTypes)value.Value) : new PBOsTypesValue()); }
        public static bool operator ==(PBOsTypesValue a, PBOsTypesValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBOsTypesValue a, PBOsTypesValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBOsTypesValue && this == (PBOsTypesValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    public enum PBSQLPreviewType
    {
        PreviewSelect = 0,
        PreviewInsert = 1,
        PreviewDelete = 2,
        PreviewUpdate = 3,
    }

    /// <summary>A PBSQLPreviewType value as PowerScript holds it: it may be null.</summary>
    public class PBSQLPreviewTypeValue
    {
        public readonly PBSQLPreviewType? Value;
        public PBSQLPreviewTypeValue() { }
        public PBSQLPreviewTypeValue(PBSQLPreviewType value) { Value = value; }
        public PBSQLPreviewTypeValue(PBSQLPreviewType? value) { Value = value; }
        public static PBSQLPreviewTypeValue fromValue(int value) { return new PBSQLPreviewTypeValue((PBSQLPreviewType)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBSQLPreviewTypeValue(PBSQLPreviewType value) { return new PBSQLPreviewTypeValue(value); }
        public static implicit operator PBSQLPreviewTypeValue(PBSQLPreviewType? value) { return new PBSQLPreviewTypeValue(value); }
        public static implicit operator PBSQLPreviewType(PBSQLPreviewTypeValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBSQLPreviewTypeValue value) { return new PBAny(value); }
        public static explicit operator PBSQLPreviewTypeValue(PBAny value) { return value.Value as PBSQLPreviewTypeValue ?? (value.Value is PBSQLPreviewType ? new PBSQLPreviewTypeValue((PBSQLPreviewType)value.Value) : new PBSQLPreviewTypeValue()); }
        public static bool operator ==(PBSQLPreviewTypeValue a, PBSQLPreviewTypeValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBSQLPreviewTypeValue a, PBSQLPreviewTypeValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBSQLPreviewTypeValue && this == (PBSQLPreviewTypeValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    public enum PBSQLPreviewFunction
    {
        PreviewFunctionRetrieve = 0,
        PreviewFunctionReselectRow = 1,
        PreviewFunctionUpdate = 2,
    }

    /// <summary>A PBSQLPreviewFunction value as PowerScript holds it: it may be null.</summary>
    public class PBSQLPreviewFunctionValue
    {
        public readonly PBSQLPreviewFunction? Value;
        public PBSQLPreviewFunctionValue() { }
        public PBSQLPreviewFunctionValue(PBSQLPreviewFunction value) { Value = value; }
        public PBSQLPreviewFunctionValue(PBSQLPreviewFunction? value) { Value = value; }
        public static PBSQLPreviewFunctionValue fromValue(int value) { return new PBSQLPreviewFunctionValue((PBSQLPreviewFunction)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBSQLPreviewFunctionValue(PBSQLPreviewFunction value) { return new PBSQLPreviewFunctionValue(value); }
        public static implicit operator PBSQLPreviewFunctionValue(PBSQLPreviewFunction? value) { return new PBSQLPreviewFunctionValue(value); }
        public static implicit operator PBSQLPreviewFunction(PBSQLPreviewFunctionValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBSQLPreviewFunctionValue value) { return new PBAny(value); }
        public static explicit operator PBSQLPreviewFunctionValue(PBAny value) { return value.Value as PBSQLPreviewFunctionValue ?? (value.Value is PBSQLPreviewFunction ? new PBSQLPreviewFunctionValue((PBSQLPreviewFunction)value.Value) : new PBSQLPreviewFunctionValue()); }
        public static bool operator ==(PBSQLPreviewFunctionValue a, PBSQLPreviewFunctionValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBSQLPreviewFunctionValue a, PBSQLPreviewFunctionValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBSQLPreviewFunctionValue && this == (PBSQLPreviewFunctionValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    public enum PBSQLFunction
    {
    }

    /// <summary>A PBSQLFunction value as PowerScript holds it: it may be null.</summary>
    public class PBSQLFunctionValue
    {
        public readonly PBSQLFunction? Value;
        public PBSQLFunctionValue() { }
        public PBSQLFunctionValue(PBSQLFunction value) { Value = value; }
        public PBSQLFunctionValue(PBSQLFunction? value) { Value = value; }
        public static PBSQLFunctionValue fromValue(int value) { return new PBSQLFunctionValue((PBSQLFunction)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBSQLFunctionValue(PBSQLFunction value) { return new PBSQLFunctionValue(value); }
        public static implicit operator PBSQLFunctionValue(PBSQLFunction? value) { return new PBSQLFunctionValue(value); }
        public static implicit operator PBSQLFunction(PBSQLFunctionValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBSQLFunctionValue value) { return new PBAny(value); }
        public static explicit operator PBSQLFunctionValue(PBAny value) { return value.Value as PBSQLFunctionValue ?? (value.Value is PBSQLFunction ? new PBSQLFunctionValue((PBSQLFunction)value.Value) : new PBSQLFunctionValue()); }
        public static bool operator ==(PBSQLFunctionValue a, PBSQLFunctionValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBSQLFunctionValue a, PBSQLFunctionValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBSQLFunctionValue && this == (PBSQLFunctionValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    public enum PBWriteMode
    {
        APPEND = 0,
        REPLACE = 1,
    }

    /// <summary>A PBWriteMode value as PowerScript holds it: it may be null.</summary>
    public class PBWriteModeValue
    {
        public readonly PBWriteMode? Value;
        public PBWriteModeValue() { }
        public PBWriteModeValue(PBWriteMode value) { Value = value; }
        public PBWriteModeValue(PBWriteMode? value) { Value = value; }
        public static PBWriteModeValue fromValue(int value) { return new PBWriteModeValue((PBWriteMode)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBWriteModeValue(PBWriteMode value) { return new PBWriteModeValue(value); }
        public static implicit operator PBWriteModeValue(PBWriteMode? value) { return new PBWriteModeValue(value); }
        public static implicit operator PBWriteMode(PBWriteModeValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBWriteModeValue value) { return new PBAny(value); }
        public static explicit operator PBWriteModeValue(PBAny value) { return value.Value as PBWriteModeValue ?? (value.Value is PBWriteMode ? new PBWriteModeValue((PBWriteMode)value.Value) : new PBWriteModeValue()); }
        public static bool operator ==(PBWriteModeValue a, PBWriteModeValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBWriteModeValue a, PBWriteModeValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBWriteModeValue && this == (PBWriteModeValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    /// <summary>
    /// This stub declares no members, so a value of it can only be a number cast from an int, such
    /// as one made by fromValue; PowerScript's ArrangeOpen enumerated type has named values such as
    /// Cascaded!, Layered! and Original!.
    /// </summary>
    public enum PBArrangeOpen
    {
    }

    /// <summary>A PBArrangeOpen value as PowerScript holds it: it may be null.</summary>
    public class PBArrangeOpenValue
    {
        public readonly PBArrangeOpen? Value;
        public PBArrangeOpenValue() { }
        public PBArrangeOpenValue(PBArrangeOpen value) { Value = value; }
        public PBArrangeOpenValue(PBArrangeOpen? value) { Value = value; }
        public static PBArrangeOpenValue fromValue(int value) { return new PBArrangeOpenValue((PBArrangeOpen)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBArrangeOpenValue(PBArrangeOpen value) { return new PBArrangeOpenValue(value); }
        public static implicit operator PBArrangeOpenValue(PBArrangeOpen? value) { return new PBArrangeOpenValue(value); }
        public static implicit operator PBArrangeOpen(PBArrangeOpenValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBArrangeOpenValue value) { return new PBAny(value); }
        public static explicit operator PBArrangeOpenValue(PBAny value) { return value.Value as PBArrangeOpenValue ?? (value.Value is PBArrangeOpen ? new PBArrangeOpenValue((PBArrangeOpen)value.Value) : new PBArrangeOpenValue()); }
        public static bool operator ==(PBArrangeOpenValue a, PBArrangeOpenValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBArrangeOpenValue a, PBArrangeOpenValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBArrangeOpenValue && this == (PBArrangeOpenValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    /// <summary>
    /// This stub declares no members, so every value is an unnamed number; PowerScript's
    /// MenuItemType enumerated type has named values such as MenuItemTypeNormal!,
    /// MenuItemTypeAbout!, MenuItemTypeExit! and MenuItemTypeHelp!.
    /// </summary>
    public enum PBMenuItemType
    {
    }

    /// <summary>A PBMenuItemType value as PowerScript holds it: it may be null.</summary>
    public class PBMenuItemTypeValue
    {
        public readonly PBMenuItemType? Value;
        public PBMenuItemTypeValue() { }
        public PBMenuItemTypeValue(PBMenuItemType value) { Value = value; }
        public PBMenuItemTypeValue(PBMenuItemType? value) { Value = value; }
        public static PBMenuItemTypeValue fromValue(int value) { return new PBMenuItemTypeValue((PBMenuItemType)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBMenuItemTypeValue(PBMenuItemType value) { return new PBMenuItemTypeValue(value); }
        public static implicit operator PBMenuItemTypeValue(PBMenuItemType? value) { return new PBMenuItemTypeValue(value); }
        public static implicit operator PBMenuItemType(PBMenuItemTypeValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBMenuItemTypeValue value) { return new PBAny(value); }
        public static explicit operator PBMenuItemTypeValue(PBAny value) { return value.Value as PBMenuItemTypeValue ?? (value.Value is PBMenuItemType ? new PBMenuItemTypeValue((PBMenuItemType)value.Value) : new PBMenuItemTypeValue()); }
        public static bool operator ==(PBMenuItemTypeValue a, PBMenuItemTypeValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBMenuItemTypeValue a, PBMenuItemTypeValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBMenuItemTypeValue && this == (PBMenuItemTypeValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    /// <summary>
    /// This stub declares no members, so every value is an unnamed number; PowerScript's
    /// MenuMergeOption enumerated type has named values such as FileMenu!, EditMenu!, WindowMenu!,
    /// HelpMenu!, Merge! and Exclude!.
    /// </summary>
    public enum PBMenuMergeOption
    {
    }

    /// <summary>A PBMenuMergeOption value as PowerScript holds it: it may be null.</summary>
    public class PBMenuMergeOptionValue
    {
        public readonly PBMenuMergeOption? Value;
        public PBMenuMergeOptionValue() { }
        public PBMenuMergeOptionValue(PBMenuMergeOption value) { Value = value; }
        public PBMenuMergeOptionValue(PBMenuMergeOption? value) { Value = value; }
        public static PBMenuMergeOptionValue fromValue(int value) { return new PBMenuMergeOptionValue((PBMenuMergeOption)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBMenuMergeOptionValue(PBMenuMergeOption value) { return new PBMenuMergeOptionValue(value); }
        public static implicit operator PBMenuMergeOptionValue(PBMenuMergeOption? value) { return new PBMenuMergeOptionValue(value); }
        public static implicit operator PBMenuMergeOption(PBMenuMergeOptionValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBMenuMergeOptionValue value) { return new PBAny(value); }
        public static explicit operator PBMenuMergeOptionValue(PBAny value) { return value.Value as PBMenuMergeOptionValue ?? (value.Value is PBMenuMergeOption ? new PBMenuMergeOptionValue((PBMenuMergeOption)value.Value) : new PBMenuMergeOptionValue()); }
        public static bool operator ==(PBMenuMergeOptionValue a, PBMenuMergeOptionValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBMenuMergeOptionValue a, PBMenuMergeOptionValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBMenuMergeOptionValue && this == (PBMenuMergeOptionValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    /// <summary>
    /// This stub names only Text; PowerScript's SaveAsType enumerated type also names other
    /// formats, such as CSV! and Excel!.
    /// </summary>
    public enum PBSaveAsType
    {
        Text = 0,
    }

    /// <summary>A PBSaveAsType value as PowerScript holds it: it may be null.</summary>
    public class PBSaveAsTypeValue
    {
        public readonly PBSaveAsType? Value;
        public PBSaveAsTypeValue() { }
        public PBSaveAsTypeValue(PBSaveAsType value) { Value = value; }
        public PBSaveAsTypeValue(PBSaveAsType? value) { Value = value; }
        public static PBSaveAsTypeValue fromValue(int value) { return new PBSaveAsTypeValue((PBSaveAsType)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBSaveAsTypeValue(PBSaveAsType value) { return new PBSaveAsTypeValue(value); }
        public static implicit operator PBSaveAsTypeValue(PBSaveAsType? value) { return new PBSaveAsTypeValue(value); }
        public static implicit operator PBSaveAsType(PBSaveAsTypeValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBSaveAsTypeValue value) { return new PBAny(value); }
        public static explicit operator PBSaveAsTypeValue(PBAny value) { return value.Value as PBSaveAsTypeValue ?? (value.Value is PBSaveAsType ? new PBSaveAsTypeValue((PBSaveAsType)value.Value) : new PBSaveAsTypeValue()); }
        public static bool operator ==(PBSaveAsTypeValue a, PBSaveAsTypeValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBSaveAsTypeValue a, PBSaveAsTypeValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBSaveAsTypeValue && this == (PBSaveAsTypeValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    /// <summary>
    /// This stub declares no members, so every key value is an unnamed number; PowerScript's
    /// KeyCode enumerated type has one named value per key, such as KeyA! and KeyEnter!.
    /// </summary>
    public enum PBKeyCode
    {
    }

    /// <summary>A PBKeyCode value as PowerScript holds it: it may be null.</summary>
    public class PBKeyCodeValue
    {
        public readonly PBKeyCode? Value;
        public PBKeyCodeValue() { }
        public PBKeyCodeValue(PBKeyCode value) { Value = value; }
        public PBKeyCodeValue(PBKeyCode? value) { Value = value; }
        public static PBKeyCodeValue fromValue(int value) { return new PBKeyCodeValue((PBKeyCode)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBKeyCodeValue(PBKeyCode value) { return new PBKeyCodeValue(value); }
        public static implicit operator PBKeyCodeValue(PBKeyCode? value) { return new PBKeyCodeValue(value); }
        public static implicit operator PBKeyCode(PBKeyCodeValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBKeyCodeValue value) { return new PBAny(value); }
        public static explicit operator PBKeyCodeValue(PBAny value) { return value.Value as PBKeyCodeValue ?? (value.Value is PBKeyCode ? new PBKeyCodeValue((PBKeyCode)value.Value) : new PBKeyCodeValue()); }
        public static bool operator ==(PBKeyCodeValue a, PBKeyCodeValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBKeyCodeValue a, PBKeyCodeValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBKeyCodeValue && this == (PBKeyCodeValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    /// <summary>
    /// This stub declares no members; PowerScript's ConnectPrivilege enumerated type has named
    /// values such as ConnectPrivilege!, ConnectWithAdminPrivilege! and NoConnectPrivilege!.
    /// </summary>
    public enum PBConnectPrivilege
    {
    }

    /// <summary>A PBConnectPrivilege value as PowerScript holds it: it may be null.</summary>
    public class PBConnectPrivilegeValue
    {
        public readonly PBConnectPrivilege? Value;
        public PBConnectPrivilegeValue() { }
        public PBConnectPrivilegeValue(PBConnectPrivilege value) { Value = value; }
        public PBConnectPrivilegeValue(PBConnectPrivilege? value) { Value = value; }
        public static PBConnectPrivilegeValue fromValue(int value) { return new PBConnectPrivilegeValue((PBConnectPrivilege)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBConnectPrivilegeValue(PBConnectPrivilege value) { return new PBConnectPrivilegeValue(value); }
        public static implicit operator PBConnectPrivilegeValue(PBConnectPrivilege? value) { return new PBConnectPrivilegeValue(value); }
        public static implicit operator PBConnectPrivilege(PBConnectPrivilegeValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBConnectPrivilegeValue value) { return new PBAny(value); }
        public static explicit operator PBConnectPrivilegeValue(PBAny value) { return value.Value as PBConnectPrivilegeValue ?? (value.Value is PBConnectPrivilege ? new PBConnectPrivilegeValue((PBConnectPrivilege)value.Value) : new PBConnectPrivilegeValue()); }
        public static bool operator ==(PBConnectPrivilegeValue a, PBConnectPrivilegeValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBConnectPrivilegeValue a, PBConnectPrivilegeValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBConnectPrivilegeValue && this == (PBConnectPrivilegeValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    /// <summary>
    /// This stub declares no members, so every value is an unnamed number; PowerScript's WindowType
    /// enumerated type has named values such as Main!, Child!, Popup!, Response!, MDI! and
    /// MDIHelp!.
    /// </summary>
    public enum PBWindowType
    {
    }

    /// <summary>A PBWindowType value as PowerScript holds it: it may be null.</summary>
    public class PBWindowTypeValue
    {
        public readonly PBWindowType? Value;
        public PBWindowTypeValue() { }
        public PBWindowTypeValue(PBWindowType value) { Value = value; }
        public PBWindowTypeValue(PBWindowType? value) { Value = value; }
        public static PBWindowTypeValue fromValue(int value) { return new PBWindowTypeValue((PBWindowType)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBWindowTypeValue(PBWindowType value) { return new PBWindowTypeValue(value); }
        public static implicit operator PBWindowTypeValue(PBWindowType? value) { return new PBWindowTypeValue(value); }
        public static implicit operator PBWindowType(PBWindowTypeValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBWindowTypeValue value) { return new PBAny(value); }
        public static explicit operator PBWindowTypeValue(PBAny value) { return value.Value as PBWindowTypeValue ?? (value.Value is PBWindowType ? new PBWindowTypeValue((PBWindowType)value.Value) : new PBWindowTypeValue()); }
        public static bool operator ==(PBWindowTypeValue a, PBWindowTypeValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBWindowTypeValue a, PBWindowTypeValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBWindowTypeValue && this == (PBWindowTypeValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    /// <summary>
    /// This stub declares no members; PowerScript's ExceptionAction enumerated type has named
    /// values such as ExceptionFail!, ExceptionIgnore!, ExceptionRetry! and
    /// ExceptionSubstituteReturnValue!.
    /// </summary>
    public enum PBExceptionAction
    {
    }

    /// <summary>A PBExceptionAction value as PowerScript holds it: it may be null.</summary>
    public class PBExceptionActionValue
    {
        public readonly PBExceptionAction? Value;
        public PBExceptionActionValue() { }
        public PBExceptionActionValue(PBExceptionAction value) { Value = value; }
        public PBExceptionActionValue(PBExceptionAction? value) { Value = value; }
        public static PBExceptionActionValue fromValue(int value) { return new PBExceptionActionValue((PBExceptionAction)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBExceptionActionValue(PBExceptionAction value) { return new PBExceptionActionValue(value); }
        public static implicit operator PBExceptionActionValue(PBExceptionAction? value) { return new PBExceptionActionValue(value); }
        public static implicit operator PBExceptionAction(PBExceptionActionValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBExceptionActionValue value) { return new PBAny(value); }
        public static explicit operator PBExceptionActionValue(PBAny value) { return value.Value as PBExceptionActionValue ?? (value.Value is PBExceptionAction ? new PBExceptionActionValue((PBExceptionAction)value.Value) : new PBExceptionActionValue()); }
        public static bool operator ==(PBExceptionActionValue a, PBExceptionActionValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBExceptionActionValue a, PBExceptionActionValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBExceptionActionValue && this == (PBExceptionActionValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

    public enum PBTrigEvent
    {
    }

    /// <summary>A PBTrigEvent value as PowerScript holds it: it may be null.</summary>
    public class PBTrigEventValue
    {
        public readonly PBTrigEvent? Value;
        public PBTrigEventValue() { }
        public PBTrigEventValue(PBTrigEvent value) { Value = value; }
        public PBTrigEventValue(PBTrigEvent? value) { Value = value; }
        public static PBTrigEventValue fromValue(int value) { return new PBTrigEventValue((PBTrigEvent)value); }
        public bool IsNull { get { return Value == null; } }
        public static implicit operator PBTrigEventValue(PBTrigEvent value) { return new PBTrigEventValue(value); }
        public static implicit operator PBTrigEventValue(PBTrigEvent? value) { return new PBTrigEventValue(value); }
        public static implicit operator PBTrigEvent(PBTrigEventValue value) { return value.Value.GetValueOrDefault(); }
        public static implicit operator PBAny(PBTrigEventValue value) { return new PBAny(value); }
        public static explicit operator PBTrigEventValue(PBAny value) { return value.Value as PBTrigEventValue ?? (value.Value is PBTrigEvent ? new PBTrigEventValue((PBTrigEvent)value.Value) : new PBTrigEventValue()); }
        public static bool operator ==(PBTrigEventValue a, PBTrigEventValue b)
        {
            return ReferenceEquals(a, null) || ReferenceEquals(b, null) ? ReferenceEquals(a, b) : a.Value == b.Value;
        }
        public static bool operator !=(PBTrigEventValue a, PBTrigEventValue b) { return !(a == b); }
        public override bool Equals(object obj) { return obj is PBTrigEventValue && this == (PBTrigEventValue)obj; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public override string ToString() { return Value.HasValue ? Value.Value.ToString().ToLowerInvariant() + "!" : null; }
    }

}
