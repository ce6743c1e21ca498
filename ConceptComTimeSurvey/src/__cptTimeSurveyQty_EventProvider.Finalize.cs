namespace ConceptComTimeSurvey {
    using System.Runtime.InteropServices;
    
    
    internal sealed partial class __cptTimeSurveyQty_EventProvider {
        
        /// <summary>
        /// Ends every connection still held and releases the connection point, as the last
        /// remove does.
        /// </summary>
        public void Finalize() {
            lock (this) {
                if (m_ConnectionPoint == null) {
                    return;
                }
                foreach (__cptTimeSurveyQty_SinkHelper sinkHelper in m_aEventSinkHelpers) {
                    m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                }
                Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
            }
        }
    }
}
