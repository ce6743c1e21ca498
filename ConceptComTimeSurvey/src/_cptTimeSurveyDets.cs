/*
 * Dual COM interface _cptTimeSurveyDets with two members, reached through vtable slots in
 * declaration order or through their DispIds.
 */
namespace ConceptComTimeSurvey {
    using ExenetComDatabase;
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("8E37F1E5-459B-4ED8-AAE9-4FFAAF13F079")]
    public interface _cptTimeSurveyDets {
        
        /// <summary>
        /// objConnection is In/Out, so the caller's xnConnection reference may be replaced.
        /// lSurveyId is optional and goes as 0 when omitted. Returns a bool.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809349)]
        bool Initialize(
                        [In()] [Out()] [MarshalAs(UnmanagedType.Interface)] ref xnConnection objConnection, 
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sFirm, 
                        [In()] int lProdSheet, 
                        [In()] xn_eTimeSurveyProductionSheets iProdSheetType, 
                        [In()] [Optional()] int lSurveyId);
        
        /// <summary>
        /// bRestoreChildren defaults to true when the caller leaves it out.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809350)]
        void RestoreOriginalQuantities(
                        [In()] bool bRestoreChildren = true);
    }
}
