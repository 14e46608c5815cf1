namespace nsTerrapeneSupport
{
    public class clsTerrapeneSupport
    {


        short len;
        a mainBuf;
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
            isEnabled = 0;
            textX = 0;
            textWidth = 0;

        }


        unsafe public int endComposition()
        {
            /*
             * force the composition to end
            */

            hIMC = Module.ImmGetContext(HWnd);

            // Returns 1 only when a composition could have been in progress, otherwise 0.
            if (Module.ImmGetOpenStatus(hIMC) != 0)
            {

                Module.ImmSetOpenStatus(hIMC, 0);
                // Closing and reopening the input method drops any pending composition while
                // leaving it on for the next keystroke.
                Module.ImmSetOpenStatus(hIMC, 1);
                // The context must be released on both paths, since ImmGetContext was called
                // before the status check.
                Module.ImmReleaseContext(HWnd, hIMC);

                return 1;

            }
            Module.ImmReleaseContext(HWnd, hIMC);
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
                    Module.ImmAssociateContext(HWnd, oldHIMC);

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
                    oldHIMC = Module.ImmGetContext(HWnd);

                    // With no context associated, the window gets plain keystrokes and no
                    // composition.
                    Module.ImmAssociateContext(HWnd, null);


                }


            }


            // Any nonzero value counts as enabled for the checks above.
            isEnabled = doEnable;
        }

        public int compositionEndedViaEnter()
        {

            // Read-and-clear, so each ending by Enter is reported only once.
            var b = bCompositionEndedViaEnter;
            bCompositionEndedViaEnter = 0;
            return b;


        }

        public int recieveMessage(System.Windows.Forms.Message m)
        {
            return 0;
        }

        public short getCompositionShortValue(short index)
        {
            return 0;
        }

        public void updateIMEWindowPosition(int x, int width)
        {

            textX = x;
            textWidth = width;



        }


    }
}
