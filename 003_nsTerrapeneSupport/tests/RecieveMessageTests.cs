/*
 * Drives clsTerrapeneSupport.recieveMessage with hand-built window messages, while imm32 calls
 * made by the tests set composition text and read back the composition window. Compose loads text
 * into a window's input context, Send turns raw message values into a Message, and Composition
 * reads the kept text back through the support object's length and per-unit getters. Each fact
 * asserts the integer recieveMessage returns for each message, so a change to those return codes
 * fails here.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using nsTerrapeneSupport;
using Xunit;

/// <summary>
/// recieveMessage as the host's message filter calls it, over the imm32 stand-in, which here
/// plays the input method. Each test uses its own window, so its input context is its own.
/// </summary>
public unsafe class RecieveMessageTests
{
    const int WM_KEYDOWN = 0x0100, WM_MOUSEMOVE = 0x0200;
    const int WM_IME_STARTCOMPOSITION = 0x010D, WM_IME_ENDCOMPOSITION = 0x010E, WM_IME_COMPOSITION = 0x010F;
    const int GCS_COMPSTR = 0x0008, GCS_RESULTSTR = 0x0800;

    [DllImport("imm32.dll")] static extern HIMC__* ImmGetContext(IntPtr hwnd);
    [DllImport("imm32.dll", CharSet = CharSet.Unicode)] static extern int ImmSetCompositionStringW(HIMC__* context, uint index, string text, uint bytes, IntPtr reading, uint readingBytes);
    [DllImport("imm32.dll")] static extern int ImmNotifyIME(HIMC__* context, uint action, uint index, uint value);
    [DllImport("imm32.dll")] static extern int ImmGetCompositionWindow(HIMC__* context, tagCOMPOSITIONFORM* form);

    static void Compose(IntPtr hwnd, string text)
    {
        // The length argument is a byte count, two per UTF-16 unit, so "日本語" passes 6.
        ImmSetCompositionStringW(ImmGetContext(hwnd), 0x0009, text, (uint)text.Length * 2, IntPtr.Zero, 0);
    }

    static int Send(clsTerrapeneSupport support, IntPtr hwnd, int msg, long wParam, long lParam)
    {
        return support.recieveMessage(Message.Create(hwnd, msg, (IntPtr)wParam, (IntPtr)lParam));
    }

    static string Composition(clsTerrapeneSupport support)
    {
        var text = "";
        // Reads the length afresh on every pass and turns each short back into one char, so the
        // result matches the kept composition unit for unit.
        for (short i = 0; i < support.getCompositionLength(); i++)
            text += (char)support.getCompositionShortValue(i);
        return text;
    }

    [Fact]
    public void CompositionMessageKeepsTheCompositionAndOrdinaryMessagesPass()
    {
        var support = new clsTerrapeneSupport();
        var hwnd = (IntPtr)0x4101;
        Compose(hwnd, "日本語");

        // A composition-string message returns 2, and the text set by Compose is copied into the
        // support object.
        Assert.Equal(2, Send(support, hwnd, WM_IME_COMPOSITION, 0x8A9E, GCS_COMPSTR));
        Assert.Equal("日本語", Composition(support));

        // Ordinary messages return 0 and must leave the kept composition untouched.
        Assert.Equal(0, Send(support, hwnd, WM_MOUSEMOVE, 0, 0x00100010));
        Assert.Equal(0, Send(support, hwnd, WM_KEYDOWN, 'A', 0x001E0001));
        Assert.Equal("日本語", Composition(support));
    }

    [Fact]
    public void CompositionEndedByEnterIsSwallowedAndReportedOnce()
    {
        var support = new clsTerrapeneSupport();
        var hwnd = (IntPtr)0x4102;
        // Enter with no composition under way must not set the Enter flag.
        Assert.Equal(0, Send(support, hwnd, WM_KEYDOWN, 0x0D, 0x001C0001));
        Assert.Equal(0, support.compositionEndedViaEnter());

        Compose(hwnd, "かな");
        // the input method turns Enter into VK_PROCESSKEY; Enter's scan code remains
        Assert.Equal(0, Send(support, hwnd, WM_KEYDOWN, 0xE5, 0x001C0001));
        // Ends the composition through the input method, so a result-string message follows.
        ImmNotifyIME(ImmGetContext(hwnd), 0x0015, 0x0001, 0);

        Assert.Equal(1, Send(support, hwnd, WM_IME_COMPOSITION, 0, GCS_RESULTSTR));
        Assert.Equal("かな", Composition(support));
        Assert.Equal(2, Send(support, hwnd, WM_IME_ENDCOMPOSITION, 0, 0));
        // The flag reads 1 once and then 0, so reading it also clears it.
        Assert.Equal(1, support.compositionEndedViaEnter());
        Assert.Equal(0, support.compositionEndedViaEnter());
    }

    [Fact]
    public void StartOfCompositionPlacesTheWindowAfterTheText()
    {
        var support = new clsTerrapeneSupport();
        var hwnd = (IntPtr)0x4103;
        support.updateIMEWindowPosition(111, 50);

        Assert.Equal(0, Send(support, hwnd, WM_IME_STARTCOMPOSITION, 0, 0));
        tagCOMPOSITIONFORM form;
        Assert.Equal(1, ImmGetCompositionWindow(ImmGetContext(hwnd), &form));
        Assert.Equal(2u, form.dwStyle);
        // The expected x, 161, is 111 plus 50, the two values passed to updateIMEWindowPosition.
        Assert.Equal(161, form.ptCurrentPos.x);
    }

    [Fact]
    public void DisablingTheIMEDetachesTheContextAndEnablingRestoresIt()
    {
        var support = new clsTerrapeneSupport();
        var hwnd = (IntPtr)0x4104;
        var context = ImmGetContext(hwnd);
        // enableIME is called only after a message from this window has gone through
        // recieveMessage.
        Send(support, hwnd, WM_KEYDOWN, 'A', 0x001E0001);
        support.enableIME(1);

        support.enableIME(0);
        // Disabling leaves the window with no context; enabling hands back the very pointer held
        // before.
        Assert.True(ImmGetContext(hwnd) == null);
        support.enableIME(1);
        Assert.True(ImmGetContext(hwnd) == context);

        // turned off as the first call: the input method was on from the start
        var first = new clsTerrapeneSupport();
        var other = (IntPtr)0x4105;
        // Here enableIME(0) is the first enable call, with no enableIME(1) before it.
        Send(first, other, WM_KEYDOWN, 'A', 0x001E0001);
        first.enableIME(0);
        Assert.True(ImmGetContext(other) == null);
    }
}
