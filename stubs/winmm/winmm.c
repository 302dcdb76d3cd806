/* Stand-in for winmm.dll, the Windows sound library, which Linux lacks. Mono loads it for the
   program's PlaySound calls (mapped in src/App.config). There is no sound device here:
   PlaySound reports failure, so the program falls back to Beep(). */
long PlaySoundA(const char *name, long module, long flags)
{
    return 0;
}
