namespace Controllers
{
    /// <summary>
    /// The steps of an emergency test run by frmMain's poll thread, in order.
    /// </summary>
    public enum EMTestState
    {
        EMSTATE_START,
        EMSTATE_POLL1,
        EMSTATE_WAIT,
        EMSTATE_POLL2,
        EMSTATE_STOP
    }
}
