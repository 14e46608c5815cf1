/*
 * Declares the imm32.dll input method calls used for text composition, taking window and context
 * handles as raw pointers for unsafe callers; each return value comes back unchanged, and a
 * context taken with ImmGetContext is handed back with ImmReleaseContext on the same window.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security;

class NativeMethods
{
    [DllImport("imm32.dll")]
    [MethodImpl(
    MethodImplOptions.Unmanaged |
    MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurity]
    unsafe public extern static int ImmReleaseContext(
    HWND__* hWnd, HIMC__* hIMC);

    /// <summary>
    /// With a null buffer and zero length it returns the size the string needs in bytes, not
    /// characters, so a three-character UTF-16 string reports 6.
    /// </summary>
    [DllImport("imm32.dll")]
    [MethodImpl(
    MethodImplOptions.Unmanaged |
    MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurity]
    unsafe public extern static int ImmGetCompositionStringW(
    HIMC__* hIMC, uint dwIndex, void* lpBuf, uint dwBufLen);


    [DllImport("imm32.dll")]
    [MethodImpl(
    MethodImplOptions.Unmanaged |
    MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurity]
    unsafe public extern static HIMC__* ImmGetContext(
    HWND__* hWnd);


    [DllImport("imm32.dll")]
    [MethodImpl(
    MethodImplOptions.Unmanaged |
    MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurity]
    unsafe public extern static int ImmSetCompositionWindow(
    HIMC__* hIMC, tagCOMPOSITIONFORM* lpCompForm);

    [DllImport("imm32.dll")]
    [MethodImpl(
    MethodImplOptions.Unmanaged |
    MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurity]
    unsafe public extern static int ImmGetCompositionWindow(
    HIMC__* hIMC, tagCOMPOSITIONFORM* lpCompForm);

    /// <summary>
    /// A nonzero fOpen turns composition on; zero turns it off.
    /// </summary>
    [DllImport("imm32.dll")]
    [MethodImpl(
    MethodImplOptions.Unmanaged |
    MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurity]
    unsafe public extern static int ImmSetOpenStatus(
    HIMC__* hIMC, int fOpen);

    [DllImport("imm32.dll")]
    [MethodImpl(
    MethodImplOptions.Unmanaged |
    MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurity]
    unsafe public extern static int ImmGetOpenStatus(
    HIMC__* hIMC);

    /// <summary>
    /// A null context detaches input from the window; the call returns the previously attached
    /// context.
    /// </summary>
    [DllImport("imm32.dll")]
    [MethodImpl(
    MethodImplOptions.Unmanaged |
    MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurity]
    unsafe public extern static HIMC__* ImmAssociateContext(
    HWND__* hWnd, HIMC__* hIMC);
    
}
