/*
 * Declares two COM interfaces that are imported from an unmanaged component, so managed code calls
 * into that component through runtime wrappers and none of these methods has a managed body. Every
 * method is marked InternalCall and has a DispId, so the runtime can send a call either by vtable
 * slot or by dispatch ID. Strings travel as BSTRs and object arguments as IDispatch pointers.
 */
namespace WelraVan
{
  using System;
  using System.Runtime.CompilerServices;
  using System.Runtime.InteropServices;
  
  /// <summary>
  /// The Dual flag lets calls be bound through the vtable in the order declared here. Reordering
  /// or removing members would shift every later slot.
  /// </summary>
  [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("CBB068EA-0F82-4D74-922B-857DE63EDD0D")]
  [ComImport]
  public interface _xnGuiXP
  {
    
    /// <summary>
    /// The DispIds run one by one from 1610809344 to 1610809357 in declaration order, and
    /// late-bound callers depend on them matching the component's type library.
    /// </summary>
    [return: MarshalAs(UnmanagedType.BStr)]
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809344)]
    string xnWhoCreatedMe();
    
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809345)]
    bool xnXPInterfaceActive();
    
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809346)]
    bool xnInitCommonControls();
    
    /// <summary>
    /// The device context, coordinates and colours all pass as 32-bit ints, and bVertical defaults
    /// to false when omitted.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809347)]
    void xnDrawGradient([In()] int hDC, [In()] int lLeft, [In()] int lTop, [In()] int lRight, [In()] int lBottom, [In()] int lEndColour, [In()] int lStartColour, [In()] bool bVertical = false);
    
    /// <summary>
    /// With In, Out and ref together, the component may replace the passed object, and the caller's
    /// variable holds the new reference after the call.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809348)]
    void xnMakeTransparentControl([In(), MarshalAs(UnmanagedType.IDispatch), Out()] ref object fControls);
    
    /// <summary>
    /// When omitted, lBckColor is sent as -1 and bResize as false.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809349)]
    void xnPreparaTabs([In(), MarshalAs(UnmanagedType.IDispatch), Out()] ref object objForm, [In()] int lBckColor = -1, [In()] bool bResize = false);
    
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809350)]
    void xnPreparaTabsDeprecated([In(), MarshalAs(UnmanagedType.IDispatch), Out()] ref object objForm, [In()] int lBckColor = -1, [In()] bool bResize = false);
    
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809351)]
    void xnApplyXpTheme([In(), MarshalAs(UnmanagedType.IDispatch), Out()] ref object obj, [In(), MarshalAs(UnmanagedType.BStr)] string sClassTheme, [In()] int lPart);
    
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809352)]
    int xnGetFontsDPI();
    
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809353)]
    double xnGetAspectRatio();
    
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809354)]
    int xnGetSystemMetrics([In()] xn_eSystemMetrics iMetric);
    
    /// <summary>
    /// objControl only goes in, while dLeft and dTop go both ways, so their starting values reach
    /// the component and the results return in the same variables.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809355)]
    void xnGetAbsolutePosition([In(), MarshalAs(UnmanagedType.IDispatch)] object objControl, [In(), Out()] ref double dLeft, [In(), Out()] ref double dTop);
    
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809356)]
    void xnLockWindow([In()] int hwnd);
    
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809357)]
    void xnUnlockWindow();
  }

  [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("C9354C32-26CA-4105-8F09-68A949DC03C0")]
  [ComImport()]
  public interface _xnMD5
  {
    
    /// <summary>
    /// sValue is a two-way BSTR, so the component can change the caller's string as well as return
    /// its own result.
    /// </summary>
    [return: MarshalAs(UnmanagedType.BStr)]
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809360)]
    string xnMD5([In()][Out()][MarshalAs(UnmanagedType.BStr)] ref string sValue);
  }
}
