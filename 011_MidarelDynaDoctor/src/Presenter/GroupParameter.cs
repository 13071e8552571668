/*
 * Pairs an output group type with the unit numbers to output for it. Create always returns two
 * entries, outdoor then indoor, and takes their number lists from one UnitStatusManager built over
 * the parameter and the loaded recorder.
 */
using System;
using System.Collections.Generic;
using Midarel.DynaDoctor.Controller;
using Midarel.DynaDoctor.Entity;
using Midarel.DynaDoctor.Extensions;
using Midarel.DynaDoctor.Filters;
using Midarel.DynaDoctor.Groups;
using Midarel.DynaDoctor.Ranges;
using Midarel.DynaDoctor.Utility;

namespace Midarel.DynaDoctor.Presenter
{
    /// <summary>
    /// グループのパラメータ
    /// </summary>
    public class GroupParameter
    {
        public OutputGroupType Type { get; private set; }

        public IEnumerable<int> NoList { get; private set; }

        public static IEnumerable<GroupParameter> Create(Parameter parameter, RecordController recorder)
        {
            var un = new Units.UnitStatusManager(parameter, recorder);

            return new[]
            {
                new GroupParameter
                {
                  // This order makes Build add outdoor controllers before indoor ones; a type
                  // whose number list is empty adds none.
                  Type = OutputGroupType.Outdoor,
                  NoList = un.GetOutdoorNoList()
                },
                new GroupParameter
                {
                   Type = OutputGroupType.Indoor,
                   NoList = un.GetIndoorNoList()
                },
            };
        }
    }
}
