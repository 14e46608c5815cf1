/* Stand-in for msvcr71.dll, the Microsoft C runtime: _controlfp only.
 * It keeps the floating-point control word it is given and answers it back; the processor's
 * own control register is left alone, since the runtime underneath relies on its settings. */

static unsigned int control_word = 0x0009001F; /* the runtime's default: all exceptions masked */

unsigned int _controlfp(unsigned int value, unsigned int mask)
{
    control_word = (control_word & ~mask) | (value & mask);
    return control_word;
}
