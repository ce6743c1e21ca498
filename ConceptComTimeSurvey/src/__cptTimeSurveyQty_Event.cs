namespace ConceptComTimeSurvey {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Event interface of __cptTimeSurveyQty. ComEventInterface names the provider that turns its
    /// event into connection-point subscriptions.
    /// </summary>
    [ComVisible(false)]
    [ComEventInterface(typeof(__cptTimeSurveyQty), typeof(__cptTimeSurveyQty_EventProvider))]
    public interface __cptTimeSurveyQty_Event {
        
        event __cptTimeSurveyQty_ChangeRilRightEventHandler ChangeRilRight;
    }
}
