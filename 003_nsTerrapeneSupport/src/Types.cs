using System.Runtime.InteropServices;

/// <summary>Opaque window handle (imm32's HWND).</summary>
public struct HWND__ { }

/// <summary>Opaque input context handle (imm32's HIMC).</summary>
public struct HIMC__ { }

/// <summary>The imm32 COMPOSITIONFORM layout: style, current position, area rectangle.</summary>
[StructLayout(LayoutKind.Sequential)]
public struct tagCOMPOSITIONFORM
{
    public uint dwStyle;
    public int ptCurrentPosX;
    public int ptCurrentPosY;
    public int rcAreaLeft;
    public int rcAreaTop;
    public int rcAreaRight;
    public int rcAreaBottom;
}

/// <summary>The composition buffer: UTF-16 units of the current composition.</summary>
public unsafe struct a
{
    public fixed short buf[256];
}
