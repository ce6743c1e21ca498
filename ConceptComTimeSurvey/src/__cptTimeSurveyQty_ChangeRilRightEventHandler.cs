/*
 * Handler signature for the parameterless ChangeRilRight COM event.
 */
namespace ConceptComTimeSurvey {
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void __cptTimeSurveyQty_ChangeRilRightEventHandler();
}
