namespace nsTerrapeneSupport
{
    public class clsTerrapeneSupport
    {


        short len;
        CompositionBuffer mainBuf;
        unsafe HIMC__* hIMC;
        int isEnabled;
        unsafe HIMC__* oldHIMC;

        unsafe HWND__* HWnd;
        int LParam;
        uint WParam;
        int msg;
        int bCompositionEndedViaEnter;
        int textX;
        int textWidth;

        public short getCompositionLength()
        {
            return len;
        }

        unsafe public clsTerrapeneSupport(
            )
        {
            len = 0;
            this.bCompositionEndedViaEnter = 0;
            oldHIMC = null;
            // The input method is on for a new window until the movie turns it off.
            isEnabled = 1;
            textX = 0;
            textWidth = 0;

        }


        unsafe public int endComposition()
        {
            /*
             * force the composition to end
            */

            hIMC = NativeMethods.ImmGetContext(HWnd);

            // Returns 1 only when a composition could have been in progress, otherwise 0.
            if (NativeMethods.ImmGetOpenStatus(hIMC) != 0)
            {

                NativeMethods.ImmSetOpenStatus(hIMC, 0);
                // Closing and reopening the input method drops any pending composition while
                // leaving it on for the next keystroke.
                NativeMethods.ImmSetOpenStatus(hIMC, 1);
                // The context must be released on both paths, since ImmGetContext was called
                // before the status check.
                NativeMethods.ImmReleaseContext(HWnd, hIMC);

                return 1;

            }
            NativeMethods.ImmReleaseContext(HWnd, hIMC);
            return 0;
        }

        public void clearCompositionString()
        {
            len = 0;

        }

        unsafe public void enableIME(int doEnable)
        {

            /*
             * can disable IME for this application
             * if doEnable is 0, else will enable
            */

            /* if enable is requested, then check if previous
             * state had IME enabled
             * and make IME work again
            */
            if (doEnable != 0)
            {

                // Reattach only after a disable stored oldHIMC; enabling twice in a row does
                // nothing.
                if (oldHIMC != null && isEnabled == 0)
                {

                    /* turn it on */
                    NativeMethods.ImmAssociateContext(HWnd, oldHIMC);

                }

            }
            else
            {

                // Disabling twice would overwrite oldHIMC with the null context, so only the first
                // disable stores it.
                if (isEnabled != 0)
                {

                    /* 
                     * need to turn off IME this window 
                     * and remember it
                    */
                    oldHIMC = NativeMethods.ImmGetContext(HWnd);

                    // With no context associated, the window gets plain keystrokes and no
                    // composition.
                    NativeMethods.ImmAssociateContext(HWnd, null);
                    NativeMethods.ImmReleaseContext(HWnd, oldHIMC);


                }


            }


            // Any nonzero value counts as enabled for the checks above.
            isEnabled = doEnable;
        }

        public int compositionEndedViaEnter()
        {

            // Read-and-clear, so each ending by Enter is reported only once.
            var ended = bCompositionEndedViaEnter;
            bCompositionEndedViaEnter = 0;
            return ended;


        }

        const int WM_KEYFIRST = 0x0100, WM_KEYDOWN = 0x0100, WM_IME_KEYLAST = 0x010F;
        const int WM_IME_STARTCOMPOSITION = 0x010D, WM_IME_ENDCOMPOSITION = 0x010E, WM_IME_COMPOSITION = 0x010F;
        const uint GCS_COMPSTR = 0x0008, GCS_RESULTSTR = 0x0800, CFS_POINT = 0x0002;
        const uint VK_RETURN = 0x0D, VK_PROCESSKEY = 0xE5;
        const int ENTER_SCANCODE = 0x1C;

        /*
         * looks at every message the host receives
         * 0 = not handled, 1 = handled (swallow it),
         * 2 = handled, the host tells the movie to update its last caret position
        */
        unsafe public int recieveMessage(System.Windows.Forms.Message m)
        {

            // Only keyboard and composition messages concern the input method; they also name
            // the window that has the keyboard focus.
            if (m.Msg < WM_KEYFIRST || m.Msg > WM_IME_KEYLAST)
            {
                return 0;
            }

            HWnd = (HWND__*)m.HWnd.ToPointer();
            msg = m.Msg;
            WParam = (uint)m.WParam.ToInt64();
            LParam = (int)m.LParam.ToInt64();

            if (msg == WM_KEYDOWN)
            {

                // While the input method composes, Enter arrives as VK_PROCESSKEY with Enter's
                // scan code; a composition still held then is ended by this Enter.
                if (WParam == VK_RETURN || (WParam == VK_PROCESSKEY && ((LParam >> 16) & 0xFF) == ENTER_SCANCODE))
                {

                    hIMC = NativeMethods.ImmGetContext(HWnd);
                    if (NativeMethods.ImmGetCompositionStringW(hIMC, GCS_COMPSTR, null, 0) > 0)
                    {
                        bCompositionEndedViaEnter = 1;
                    }
                    NativeMethods.ImmReleaseContext(HWnd, hIMC);

                }
                return 0;

            }

            if (msg == WM_IME_STARTCOMPOSITION)
            {

                /* put the composition window after the text of the movie's text field */
                hIMC = NativeMethods.ImmGetContext(HWnd);
                tagCOMPOSITIONFORM cf = new tagCOMPOSITIONFORM();
                NativeMethods.ImmGetCompositionWindow(hIMC, &cf);
                cf.dwStyle = CFS_POINT;
                cf.ptCurrentPos.x = textX + textWidth;
                NativeMethods.ImmSetCompositionWindow(hIMC, &cf);
                NativeMethods.ImmReleaseContext(HWnd, hIMC);
                return 0;

            }

            if (msg == WM_IME_COMPOSITION)
            {

                /*
                 * keep the composition; a finished one (result string) is swallowed so that its
                 * characters reach the movie only through the composition string
                */
                uint index = (LParam & GCS_RESULTSTR) != 0 ? GCS_RESULTSTR : GCS_COMPSTR;
                hIMC = NativeMethods.ImmGetContext(HWnd);
                fixed (short* p = mainBuf.buf)
                {
                    int bytes = NativeMethods.ImmGetCompositionStringW(hIMC, index, p, (uint)sizeof(CompositionBuffer));
                    len = (short)(bytes > 0 ? bytes / 2 : 0);
                }
                NativeMethods.ImmReleaseContext(HWnd, hIMC);
                return index == GCS_RESULTSTR ? 1 : 2;

            }

            if (msg == WM_IME_ENDCOMPOSITION)
            {
                return 2;
            }

            return 0;
        }

        unsafe public short getCompositionShortValue(short index)
        {
            return mainBuf.buf[index];
        }

        public void updateIMEWindowPosition(int x, int width)
        {

            textX = x;
            textWidth = width;



        }


    }
}
