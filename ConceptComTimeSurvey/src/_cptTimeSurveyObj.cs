/*
 * Dual COM interface with an indexed RuleKey getter, a Details property that can be read and set,
 * and ResetSurveyID.
 */
namespace ConceptComTimeSurvey {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("D6E5B6DD-0E26-412E-A9CE-61AEDA1B6BF9")]
    public interface _cptTimeSurveyObj {
        
        /// <summary>
        /// Getter of an indexed RuleKey property, read by lIndex.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName()]
        [DispId(1745027074)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_RuleKey(
                        [In()] int lIndex);
        
        /// <summary>
        /// Shares its DispId with set_Details, so the two are the read and write halves of one
        /// Details property.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName()]
        [DispId(1745027072)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cptTimeSurveyDets get_Details();
        
        /// <summary>
        /// The new value is passed by ref, so the COM side may change the caller's variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName()]
        [DispId(1745027072)]
        void set_Details(
                        [In()] [Out()] [MarshalAs(UnmanagedType.Interface)] ref cptTimeSurveyDets p0);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809359)]
        void ResetSurveyID();
    }
}
