// Stand-in for ServiceTool.WebActivation.ComboBoxItemProvider (web licence server client): the region and country lists, taken from this machine's culture data.
using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace ServiceTool.WebActivation
{
    /// <summary>Key/Value items for the region and country boxes.</summary>
    public static class ComboBoxItemProvider
    {
        /// <summary>The region this machine is set to.</summary>
        public static List<KeyValuePair<string, string>> RegionComboItems()
        {
            var r = RegionInfo.CurrentRegion;
            return new List<KeyValuePair<string, string>> { new KeyValuePair<string, string>(r.TwoLetterISORegionName, r.DisplayName) };
        }

        /// <summary>Every country this machine's cultures know, by display name.</summary>
        public static List<KeyValuePair<string, string>> CountryComboItems()
        {
            return CultureInfo.GetCultures(CultureTypes.SpecificCultures)
                .Select(c => { try { return new RegionInfo(c.Name); } catch { return null; } })
                .Where(r => r != null)
                .GroupBy(r => r.TwoLetterISORegionName)
                .Select(g => new KeyValuePair<string, string>(g.Key, g.First().DisplayName))
                .OrderBy(p => p.Value)
                .ToList();
        }
    }
}
