/*
 * Declares embedded COM interop types for the SolidWorks Document Manager: a document interface
 * adding reference replacement, close, save and a reference query, plus the open and save result
 * enums. TypeIdentifier with the GUIDs lets these local declarations stand in for the library's
 * own types by type equivalence. COM interface members are called by slot position, so their order
 * must not change; enum members take values from 0 upward and must stay in order to match the
 * codes the library returns.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace SolidWorks.Interop.swdocumentmgr
{
    [TypeIdentifier]
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    [Guid("304F1E9E-9096-466A-A3A6-379C0AC630A6")]
    public interface ISwDMDocument13 : ISwDMDocument12
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ReplaceReference([In][MarshalAs(UnmanagedType.BStr)] string OriginalReference, [In][MarshalAs(UnmanagedType.BStr)] string ReplacementReference);

        [MethodImpl(MethodImplOptions.InternalCall)]
        void CloseDoc();

        [MethodImpl(MethodImplOptions.InternalCall)]
        SwDmDocumentSaveError Save();

        /// <summary>
        /// Returns the references as a variant; the three out parameters hand back further
        /// reference information as variants alongside it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetAllExternalReferences4([In][MarshalAs(UnmanagedType.Interface)] SwDMSearchOption pSrcOption, [MarshalAs(UnmanagedType.Struct)] out object brokenRefVar, [MarshalAs(UnmanagedType.Struct)] out object IsVirtual, [MarshalAs(UnmanagedType.Struct)]out object TimeStamp);
    }

    [TypeIdentifier("4F55C30F-4CFD-49E9-A1A2-00C161EF4395", "SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError")]
    [Guid("B3373D34-0D7B-4E3B-8458-A84D54ECF47C")]
    public enum SwDmDocumentOpenError
    {
        swDmDocumentOpenErrorNone,
        swDmDocumentOpenErrorFail,
        swDmDocumentOpenErrorNonSW,
        swDmDocumentOpenErrorFileNotFound,
        swDmDocumentOpenErrorFileReadOnly,
        swDmDocumentOpenErrorNoLicense,
        swDmDocumentOpenErrorFutureVersion
    }

    [TypeIdentifier("4F55C30F-4CFD-49E9-A1A2-00C161EF4395", "SolidWorks.Interop.swdocumentmgr.SwDmDocumentSaveError")]
    [Guid("EB215E1E-D9FD-47E6-A9E3-4E4C52D3A34D")]
    public enum SwDmDocumentSaveError
    {
        swDmDocumentSaveErrorNone,
        swDmDocumentSaveErrorReadOnly,
        swDmDocumentSaveErrorFail
    }
}
