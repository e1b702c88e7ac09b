/*
 * Defines five test kinds, numbered by default from zero (EMOpen) to four (EMStatus).
 */
namespace Controllers
{
    public enum EMTestType
    {
        EMOpen,
        EMDurationTest,
        EMPoll,
        EMSchedule,
        EMStatus
    }
}
