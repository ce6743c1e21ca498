namespace ConceptComTimeSurvey {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Coclass interface over _cptTimeSurveyObj, with its Guid.
    /// </summary>
    [ComImport()]
    [Guid("D6E5B6DD-0E26-412E-A9CE-61AEDA1B6BF9")]
    public interface cptTimeSurveyObj : _cptTimeSurveyObj {
    }
}
