/*
 * Managed view of a COM time-survey interface, covering sessions and surveys identified by int
 * ids, per-survey string parameters, and checking, writing, automating and finalizing surveys. It
 * also covers sequence checks and write/delete operations with a rollback mode, several of which
 * return cptTimeSurveyErrs collections, plus sheet and table queries. Every member is
 * InternalCall, so each call goes straight to the COM object and none has a managed body. Strings
 * cross as BSTRs.
 */
namespace ConceptComTimeSurvey {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    
    /// <summary>
    /// With no InterfaceType attribute, a ComImport interface is treated as dual. Early-bound calls
    /// then use vtable slots in declaration order, so reordering or inserting members changes which
    /// COM method runs. Late-bound IDispatch callers use the DispIds instead.
    /// </summary>
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComConversionLoss()]
    [Guid("192B370E-8D9C-432E-AC45-B0EB2D586386")]
    public interface _cptTimeSurvey {
        
        /// <summary>
        /// SpecialName and the get_ prefix make this the getter of an indexed TimeError property,
        /// read by lIndex and returned as a managed string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName()]
        [DispId(1745027072)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_TimeError(
                        [In()] int lIndex);
        
        /// <summary>
        /// Takes firm and user strings and returns an int. That int has the type of NewSurvey's
        /// lSessionId, though nothing here enforces calling NewSession first.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809350)]
        int NewSession(
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sFirm, 
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sUser);
        
        /// <summary>
        /// Returns an int of the same type as the lSurveyId parameter that GetParam, SetParam and
        /// the other survey methods take.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809351)]
        int NewSurvey(
                        [In()] int lSessionId, 
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sCause);
        
        /// <summary>
        /// Reads one survey parameter, selected by its code, as a string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809352)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetParam(
                        [In()] int lSurveyId, 
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sCode);
        
        /// <summary>
        /// sUser is In/Out, so the COM side may replace the caller's string. bRefreshOnly is
        /// Optional with no default value, so a C# caller that omits it passes false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809353)]
        int SetParam(
                        [In()] int lSurveyId, 
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sCode, 
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sValue, 
                        [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string sUser, 
                        [In()] [Optional()] bool bRefreshOnly);
        
        /// <summary>
        /// lCheck defaults to 0 through the C# default-value syntax, which is equivalent to the
        /// DefaultParameterValue form used elsewhere.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809354)]
        bool CheckSurvey(
                        [In()] int lSurveyId, 
                        [In()] int lCheck = 0);
        
        /// <summary>
        /// Optional DateTime parameters here and below all default to the same DateTimeConstant
        /// tick value. A caller that omits one cannot be told apart from a caller passing that
        /// exact value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809355)]
        int WriteSurvey(
                        [In()] int lSurveyId, 
                        [In()] [Optional()] [DefaultParameterValue(0)] int lCheck, 
                        [In()] [Optional()] [DateTimeConstant(599264352000000000L)] DateTime dtForcedDateTime, 
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sForcedTerminalName = "");
        
        /// <summary>
        /// bUser is an optional ref. A C# caller may omit it, but then it cannot see any value the
        /// COM side writes back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809357)]
        int AutomateSurvey(
                        [In()] int lSurveyId, 
                        [In()] [Optional()] [DefaultParameterValue(false)] bool bForce, 
                        [In()] [Out()] [Optional()] [DefaultParameterValue(false)] ref bool bUser);
        
        /// <summary>
        /// Takes only the survey id, with none of the force or user flags that AutomateSurvey has.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809358)]
        int DeautomateSurvey(
                        [In()] int lSurveyId);
        
        /// <summary>
        /// lRilTempId is a ref without Optional, so every call must supply it, and the COM side may
        /// overwrite it. bIstantBalance defaults to false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809359)]
        bool FinalizeSurvey(
                        [In()] int lSurveyId, 
                        [In()] [Out()] ref int lRilTempId, 
                        [In()] bool bIstantBalance = false);
        
        /// <summary>
        /// Returns a cptTimeSurveyErrs interface pointer. bUseBalanceServer and bIgnoraLavEsterne
        /// default to false and the four bUpdate flags default to true. lNestingID has no default
        /// and goes as 0 when omitted. bTerminaForzatamente is an optional ref the COM side may
        /// set.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809360)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cptTimeSurveyErrs CheckSeq_Time(
                        [In()] int lProdSheetId, 
                        [In()] xn_eTimeSurveyProductionSheets iProdSheetType, 
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sFirm, 
                        [In()] [Optional()] int lNestingID, 
                        [In()] [Optional()] [DefaultParameterValue(false)] bool bUseBalanceServer, 
                        [In()] [Optional()] [DefaultParameterValue(true)] bool bUpdateLavorazioni, 
                        [In()] [Optional()] [DefaultParameterValue(true)] bool bUpdateComponent, 
                        [In()] [Optional()] [DefaultParameterValue(true)] bool bUpdatePrezzi, 
                        [In()] [Optional()] [DefaultParameterValue(true)] bool bUpdateCosti, 
                        [In()] [Optional()] [DefaultParameterValue(false)] bool bIgnoraLavEsterne, 
                        [In()] [Optional()] [DefaultParameterValue("")] [MarshalAs(UnmanagedType.BStr)] string sListinoVen, 
                        [In()] [Out()] [Optional()] [DefaultParameterValue(false)] ref bool bTerminaForzatamente);
        
        /// <summary>
        /// sEmployee defaults to an empty string and both dates default to the shared
        /// DateTimeConstant value, so a call with only sFirm is valid.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809361)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cptTimeSurveyErrs CheckSeq_Presence(
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sFirm, 
                        [In()] [Optional()] [DefaultParameterValue("")] [MarshalAs(UnmanagedType.BStr)] string sEmployee, 
                        [In()] [Optional()] [DateTimeConstant(599264352000000000L)] DateTime dateStart, 
                        [In()] [Optional()] [DateTimeConstant(599264352000000000L)] DateTime dateEnd);
        
        /// <summary>
        /// objSurveyObject is In/Out, so after the call the caller's variable may refer to a
        /// different cptTimeSurveyObj. iRollBack defaults to eRollBackOnError, as it does in every
        /// method here that takes it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809362)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cptTimeSurveyErrs WriteAndCheck_Time(
                        [In()] [Out()] [MarshalAs(UnmanagedType.Interface)] ref cptTimeSurveyObj objSurveyObject, 
                        [In()] xn_eWriteAndCheckRollBacks iRollBack = xn_eWriteAndCheckRollBacks.eRollBackOnError);
        
        /// <summary>
        /// Takes the same inputs as WriteAndCheck_Time but returns an int instead of an error
        /// collection.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809364)]
        int WriteAndCheck_Operation(
                        [In()] [Out()] [MarshalAs(UnmanagedType.Interface)] ref cptTimeSurveyObj objSurveyObject, 
                        [In()] xn_eWriteAndCheckRollBacks iRollBack = xn_eWriteAndCheckRollBacks.eRollBackOnError);
        
        /// <summary>
        /// objRecords is marshalled as IDispatch, so any automation object can be passed, and it
        /// may be replaced on return. bUseBalanceServer is Optional without a default and goes as
        /// false when omitted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809365)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cptTimeSurveyErrs DeleteAndCheck_Time(
                        [In()] [Out()] [MarshalAs(UnmanagedType.IDispatch)] ref object objRecords, 
                        [In()] int lSurveyId, 
                        [In()] [Optional()] bool bUseBalanceServer, 
                        [In()] xn_eWriteAndCheckRollBacks iRollBack = xn_eWriteAndCheckRollBacks.eRollBackOnError);
        
        /// <summary>
        /// objRecords, sEmployee, sCause and dateSurvey must be supplied. lID and lSeconds go as 0
        /// when omitted. The check-range dates share the DateTimeConstant default.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809368)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cptTimeSurveyErrs WriteAndCheck_Presence(
                        [In()] [Out()] [MarshalAs(UnmanagedType.IDispatch)] ref object objRecords, 
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sEmployee, 
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sCause, 
                        [In()] DateTime dateSurvey, 
                        [In()] [Optional()] [DefaultParameterValue(xn_eWriteAndCheckRollBacks.eRollBackOnError)] xn_eWriteAndCheckRollBacks iRollBack, 
                        [In()] [Optional()] int lID, 
                        [In()] [Optional()] int lSeconds, 
                        [In()] [Optional()] [MarshalAs(UnmanagedType.BStr)] string sJustification, 
                        [In()] [Optional()] [DateTimeConstant(599264352000000000L)] DateTime dateCheckStart, 
                        [In()] [Optional()] [DateTimeConstant(599264352000000000L)] DateTime dateCheckEnd);
        
        /// <summary>
        /// Selects records with the sWhere string rather than a survey id, and returns an int
        /// rather than an error collection.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809369)]
        int DeleteAndCheck_Presence(
                        [In()] [Out()] [MarshalAs(UnmanagedType.IDispatch)] ref object objRecords, 
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sWhere, 
                        [In()] xn_eWriteAndCheckRollBacks iRollBack = xn_eWriteAndCheckRollBacks.eRollBackOnError);
        
        /// <summary>
        /// Nothing is returned, so a failure can only surface as a COM exception. bRebuildAll
        /// defaults to false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809370)]
        void UpdateTimeSheet(
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sFirm, 
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sEmployee, 
                        [In()] [Optional()] [DateTimeConstant(599264352000000000L)] DateTime dtStart, 
                        [In()] [Optional()] [DateTimeConstant(599264352000000000L)] DateTime dtEnd, 
                        [In()] bool bRebuildAll = false);
        
        /// <summary>
        /// Returns a string rather than a bool. lNestingID and bNestingExist are optional In/Out
        /// refs the COM side may fill. iProductionSheetMode defaults to eSurveyModeProduction.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809371)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string IsProductionSheetSurveyable(
                        [In()] int lProductionSheetId, 
                        [In()] xn_eTimeSurveyProductionSheets iProductionSheetType, 
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sFirm, 
                        [In()] [Optional()] [DefaultParameterValue(false)] bool bCheckQuantity, 
                        [In()] [Out()] [Optional()] ref int lNestingID, 
                        [In()] [Out()] [Optional()] ref bool bNestingExist, 
                        [In()] xn_eTimeSurveyModes iProductionSheetMode = xn_eTimeSurveyModes.eSurveyModeProduction);
        
        /// <summary>
        /// sSheetCode may be omitted and then goes as an empty string. The result is a bool.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809372)]
        bool ExportCamSheets(
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sFirm, 
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sSheetCode = "");
        
        /// <summary>
        /// bAddSpaces is an optional ref that defaults to true, and the COM side may change it. The
        /// table comes back as a single BSTR string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809386)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetTable(
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sTable, 
                        [In()] [MarshalAs(UnmanagedType.BStr)] string sFirm, 
                        [In()] [Out()] [Optional()] [DefaultParameterValue(true)] ref bool bAddSpaces);
    }
}
