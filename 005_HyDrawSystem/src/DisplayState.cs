/*
 * Visibility flag stored as 1 or 0.
 */
namespace HyDrawSystem
{
    public enum DisplayState
    {
        Show = 1,
        /// <summary>
        /// Zero, so default(DisplayState) and unset fields mean Hide.
        /// </summary>
        Hide = 0
    }
}
