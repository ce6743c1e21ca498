namespace ConceptComTimeSurvey {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Coclass interface over _cptTimeSurveyDets, with its Guid.
    /// </summary>
    [ComImport()]
    [Guid("8E37F1E5-459B-4ED8-AAE9-4FFAAF13F079")]
    public interface cptTimeSurveyDets : _cptTimeSurveyDets {
    }
}
