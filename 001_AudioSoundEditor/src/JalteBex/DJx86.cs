namespace JalteBex
{
    /// <summary>
    /// Engine wrapper for a 32-bit process. Everything the control calls is inherited from
    /// djWrapper.
    /// </summary>
    class DJx86 : djWrapper
    {
    }
}
