/*
 * Lets callers look up MessageManager texts by the named MessageID enum instead of raw integers.
 * Each overload casts the ID to its numeric value and passes it, with any format arguments, to the
 * integer-keyed GetMessage.
 */
using VALRIVIA.Framework.UI.Forms.Control;

internal enum MessageID
{
    M001 = 1,

    #region [MessageDialogs (9000 - 9999)]
    /// <summary>
    /// Members after M9001 take consecutive values, so M9008 is 9008 and M9022 is 9022.
    /// </summary>
    M9001 = 9001,
    M9002,
    M9003,
    M9004,
    M9005,
    M9006,
    M9007,
    M9008,
    M9009,
    M9010,
    M9011,
    M9012,
    M9013,
    M9014,
    M9015,
    M9016,
    M9017,
    M9018,
    M9019,
    M9020,
    M9021,
    M9022,
    #endregion
}

namespace Midarel.DynaDoctor.Extensions
{
    internal static class MessageManagerExtensions
    {
        public static string GetMessage(this MessageManager self, MessageID id)
        {
            return self.GetMessage((int)id);
        }

        public static string GetMessage(this MessageManager self, MessageID id, params object[] args)
        {
            return self.GetMessage((int)id, args);
        }
    }
}
