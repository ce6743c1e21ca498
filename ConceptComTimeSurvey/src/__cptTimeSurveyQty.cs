namespace ConceptComTimeSurvey {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Source (event) interface, dispatch only. The event provider looks up the connection point
    /// by its GUID.
    /// </summary>
    [ComImport()]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("E18D109E-7857-4F5C-BC6D-9A479FEA5CB6")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface __cptTimeSurveyQty {
        
        /// <summary>
        /// DispId 1 is the event that the component raises through the connection point.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void ChangeRilRight();
    }
}
