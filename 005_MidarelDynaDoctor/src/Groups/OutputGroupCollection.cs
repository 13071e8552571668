/*
 * Picks the groups whose type and unit number appear in the given outdoor or indoor unit number
 * lists.
 */
using System.Collections.Generic;
using System.Linq;
using System.Xml.Serialization;
using VALRIVIA.Framework.Collections;

namespace Midarel.DynaDoctor.Groups
{
	/// <summary>
	/// <see cref="OutputGroup"/>のコレクションを表現するクラスです。
	/// </summary>
	[XmlInclude(typeof(OutputGroup))]
	public class OutputGroupCollection : GenericCollection<OutputGroup>
	{
		public IEnumerable<OutputGroup> GetValidGroup(IEnumerable<int> outdoorNoList, IEnumerable<int> indoorNoList)
		{
			var outdoors = this.Where(g => g.Type == OutputGroupType.Outdoor)
				.Where(g => outdoorNoList.Any(no => no == g.UnitNo));
			var indoors = this.Where(g => g.Type == OutputGroupType.Indoor)
				.Where(g => indoorNoList.Any(no => no == g.UnitNo));

			// Outdoor matches come first. Union drops repeats, and since OutputGroup does not
			// override Equals, a repeat means the same instance.
			return outdoors.Union(indoors);
		}
	}
}
