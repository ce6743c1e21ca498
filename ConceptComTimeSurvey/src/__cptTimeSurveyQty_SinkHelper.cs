/*
 * Implements the __cptTimeSurveyQty dispatch interface for one subscription. When the COM source
 * calls ChangeRilRight, the stored delegate runs if one is set. m_dwCookie holds the cookie from
 * Advise, which is needed for Unadvise.
 */
namespace ConceptComTimeSurvey {
    using System.Runtime.InteropServices;
    
    
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class __cptTimeSurveyQty_SinkHelper : __cptTimeSurveyQty {
        
        public __cptTimeSurveyQty_ChangeRilRightEventHandler m_ChangeRilRightDelegate;
        
        public int m_dwCookie;
        
        internal __cptTimeSurveyQty_SinkHelper() {
            m_dwCookie = 0;
            m_ChangeRilRightDelegate = null;
        }
        
        public void ChangeRilRight() {
            if (m_ChangeRilRightDelegate != null) {
                m_ChangeRilRightDelegate();
            }
        }
    }
}
