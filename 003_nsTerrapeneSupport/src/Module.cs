using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security;

/// <summary>
/// Entry points of the Windows input method manager (imm32), declared with pointer handles.
/// </summary>
class Module
{
    /// <summary>
    /// PreserveSig returns the raw result, so failure shows up as zero or null and never as an
    /// exception.
    /// </summary>
    [DllImport("imm32.dll")]
    [MethodImpl(
    MethodImplOptions.Unmanaged |
    MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurity]
    unsafe public extern static int ImmReleaseContext(
    HWND__* p0, HIMC__* p1);

    [DllImport("imm32.dll")]
    [MethodImpl(
    MethodImplOptions.Unmanaged |
    MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurity]
    unsafe public extern static int ImmGetCompositionStringW(
    HIMC__* p0, uint p1, void* p2, uint p3);


    /// <summary>
    /// Every context obtained here must be returned through ImmReleaseContext with the same window.
    /// </summary>
    [DllImport("imm32.dll")]
    [MethodImpl(
    MethodImplOptions.Unmanaged |
    MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurity]
    unsafe public extern static HIMC__* ImmGetContext(
    HWND__* p0);


    [DllImport("imm32.dll")]
    [MethodImpl(
    MethodImplOptions.Unmanaged |
    MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurity]
    unsafe public extern static int ImmSetCompositionWindow(
    HIMC__* p0, tagCOMPOSITIONFORM* p1);

    [DllImport("imm32.dll")]
    [MethodImpl(
    MethodImplOptions.Unmanaged |
    MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurity]
    unsafe public extern static int ImmGetCompositionWindow(
    HIMC__* p0, tagCOMPOSITIONFORM* p1);

    [DllImport("imm32.dll")]
    [MethodImpl(
    MethodImplOptions.Unmanaged |
    MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurity]
    unsafe public extern static int ImmSetOpenStatus(
    HIMC__* p0, int p1);

    [DllImport("imm32.dll")]
    [MethodImpl(
    MethodImplOptions.Unmanaged |
    MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurity]
    unsafe public extern static int ImmGetOpenStatus(
    HIMC__* p0);

    /// <summary>
    /// Returns the context that was associated before; passing null removes the association.
    /// </summary>
    [DllImport("imm32.dll")]
    [MethodImpl(
    MethodImplOptions.Unmanaged |
    MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurity]
    unsafe public extern static HIMC__* ImmAssociateContext(
    HWND__* p0, HIMC__* p1);
    
}
