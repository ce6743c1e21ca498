/*
 * Dual COM interface _cptTimeSurveyQty, whose only member, RestoreOriginal, takes no arguments and
 * returns nothing.
 */
namespace ConceptComTimeSurvey {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [ComImport()]
    [Guid("FFB79EB0-15E0-420A-97F3-572109E193B7")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _cptTimeSurveyQty {
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809354)]
        void RestoreOriginal();
    }
}
