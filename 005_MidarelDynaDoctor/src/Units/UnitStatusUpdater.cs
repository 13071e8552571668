/*
 * Analyzes a list of status indications with the given analyzer and writes each first result into
 * a unit status entity, routed by the indication's title prefix.
 */
using System.Collections.Generic;
using Midarel.DynaDoctor.Controller;
using Midarel.DynaDoctor.Entity;

namespace Midarel.DynaDoctor.Units
{
	/// <summary>
	/// システム機器の状態を更新します。
	/// </summary>
	public static class UnitStatusUpdater
	{
		public static void Update(UnitStatusEntity unitStatus, IList<IndicationItem> unitStatusIndications, IProtocolAnalyzer analyzer)
		{
			// インジケーションの内容を解析しステータスに保持する
			for (int i = 0; i < unitStatusIndications.Count; i++)
			{
				var indication = unitStatusIndications[i];
				// Prefixes are compared after lower-casing, so "Outdoor" and "OUTDOOR" both route
				// to outdoor. Titles matching no prefix go to SetValue by name.
				if (indication.Title.ToLower().StartsWith("outdoor"))
				{
					// Order is 1-based in the indication, so Order 1 writes to unit index 0.
					unitStatus.SetOutdoorValue(indication.Order - 1, indication.Name, analyzer.Analyze(indication.Address, indication.Type, indication.SubParameter)[0]);
				}
				else if (indication.Title.ToLower().StartsWith("indoor"))
				{
					unitStatus.SetIndoorValue(indication.Order - 1, indication.Name, analyzer.Analyze(indication.Address, indication.Type, indication.SubParameter)[0]);
				}
				else if (indication.Title.ToLower().StartsWith("refrigerant"))
				{
					unitStatus.SetRefrigerantValues(indication.Name, analyzer.Analyze(indication.Address, indication.Type, indication.SubParameter)[0]);
				}
				else
				{
					unitStatus.SetValue(indication.Name, analyzer.Analyze(indication.Address, indication.Type, indication.SubParameter)[0]);
				}
			}
		}
	}
}
