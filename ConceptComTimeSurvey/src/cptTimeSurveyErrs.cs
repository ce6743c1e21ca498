namespace ConceptComTimeSurvey {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Coclass interface over _cptTimeSurveyErrs, with its Guid.
    /// </summary>
    [ComImport()]
    [Guid("5C77F1DF-FDD2-4829-82B9-98EFFBABBF4E")]
    public interface cptTimeSurveyErrs : _cptTimeSurveyErrs {
    }
}
