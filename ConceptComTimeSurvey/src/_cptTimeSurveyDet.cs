/*
 * Dual COM interface _cptTimeSurveyDet, whose only member, ResetSurveyID, takes no arguments and
 * returns nothing.
 */
namespace ConceptComTimeSurvey {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("80E1A597-15B0-42DB-A5F8-63CBE0FA3F56")]
    public interface _cptTimeSurveyDet {
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809355)]
        void ResetSurveyID();
    }
}
