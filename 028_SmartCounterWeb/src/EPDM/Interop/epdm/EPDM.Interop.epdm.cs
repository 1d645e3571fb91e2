/*
 * Declares COM interfaces for a vault, its named string dictionaries and a variable manager, so
 * .NET code can call them through runtime COM interop. Each interface carries a fixed Guid and
 * each member a DispId, which the runtime uses to bind calls to the native object. A caller
 * reaches a dictionary through IEdmVault5.GetDictionary and reads entries with StringGetAt.
 * Variables are walked with a position object handed between GetFirstVariablePosition and
 * GetNextVariable.
 */
namespace EPDM.Interop.epdm
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [TypeIdentifier()]
    [CompilerGenerated()]
    [Guid("656C1CE8-E21B-4FDB-A493-484ABBBA5197")]
    [ComImport()]
    public interface IEdmDictionary5 : IEdmObject5
    {
        /// <summary>
        /// Key and value both cross as BSTRs, and the bool result comes back alongside the value
        /// written to pbsRetValue.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(12)]
        bool StringGetAt([In] [MarshalAs(UnmanagedType.BStr)] string bsKey, [Out] [MarshalAs(UnmanagedType.BStr)] out string pbsRetValue);
    }

    [TypeIdentifier()]
    [CompilerGenerated()]
    [Guid("31732F6B-3B90-44D2-BBC4-4B009A607524")]
    [ComImport()]
    public interface IEdmPos5
    {
        [DispId(1)]
        bool IsNull
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1)]
            get;
        }
    }

    [TypeIdentifier()]
    [CompilerGenerated()]
    [Guid("E0BF2F46-4C4D-498B-92C0-B26EEBD34E64")]
    [ComImport()]
    public interface IEdmVariable5 : IEdmObject5
    {
        [DispId(4)]
        string Name
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(4)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
    }

    [TypeIdentifier()]
    [CompilerGenerated()]
    [Guid("0A13B4DD-005C-4E78-A674-3CEFBA12A0F6")]
    [ComImport()]
    public interface IEdmVariableMgr5
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IEdmPos5 GetFirstVariablePosition();

        /// <summary>
        /// Takes the IEdmPos5 returned by GetFirstVariablePosition, whose only exposed member is
        /// the IsNull getter.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IEdmVariable5 GetNextVariable([In] [MarshalAs(UnmanagedType.Interface)] IEdmPos5 poPos);
    }
    
    [TypeIdentifier()]
    [CompilerGenerated()]
    [Guid("11AD8C69-12EA-4C9D-B20B-8C6D43B735AC")]
    [ComImport()]
    public interface IEdmVault5
    {
        [DispId(3)]
        bool IsLoggedIn
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(3)]
            get;
        }

        [DispId(6)]
        string Name
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispId(6)]
            get;
        }

        /// <summary>
        /// The name and create flag go to the native object unchanged, and the returned dictionary
        /// is the object StringGetAt is called on.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(13)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IEdmDictionary5 GetDictionary([In] [MarshalAs(UnmanagedType.BStr)] string bsName, [In] bool bCreateIfNew);
    }
}
