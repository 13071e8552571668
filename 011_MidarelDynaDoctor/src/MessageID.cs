/*
 * Message identifiers; each member's value equals the number in its name.
 */
namespace Midarel.DynaDoctor
{
    public enum MessageID
    {
        M001 = 1,
        M214 = 214,
        M3702 = 3702,
        M3703 = 3703,
        M3704 = 3704,
        M3705 = 3705,
    }
}
