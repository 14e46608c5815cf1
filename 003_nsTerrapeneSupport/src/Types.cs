using System.Runtime.InteropServices;

/// <summary>Opaque window handle (imm32's HWND).</summary>
public struct HWND__ { }

/// <summary>Opaque input context handle (imm32's HIMC).</summary>
public struct HIMC__ { }

/// <summary>The Win32 POINT layout.</summary>
[StructLayout(LayoutKind.Sequential)]
public struct tagPOINT
{
    public int x;
    public int y;
}

/// <summary>The Win32 RECT layout.</summary>
[StructLayout(LayoutKind.Sequential)]
public struct tagRECT
{
    public int left;
    public int top;
    public int right;
    public int bottom;
}

/// <summary>The imm32 COMPOSITIONFORM layout: style, current position, area rectangle.</summary>
[StructLayout(LayoutKind.Sequential)]
public struct tagCOMPOSITIONFORM
{
    public uint dwStyle;
    public tagPOINT ptCurrentPos;
    public tagRECT rcArea;
}

/// <summary>The composition buffer: UTF-16 units of the current composition.</summary>
public unsafe struct CompositionBuffer
{
    public fixed short buf[256];
}
