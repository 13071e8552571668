/*
 * Builds a status snapshot of connected outdoor and indoor units from the frames held by a
 * RecordController. The first call to either list method runs Initialize. Initialize creates the
 * status entity and an analyzer with a drawing buffer, loads the connected equipment's indication
 * and translation files, and maps the BaseData monitor items by name. It then feeds recorded
 * frames into the buffer and analyzes each mapped item into the status entity. Later calls reuse
 * that status without reading the recorder again.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using VALRIVIA.Framework.Collections;
using VALRIVIA.Framework.Util;
using AppUtils = VALRIVIA.Framework.Util.AppUtils;
using Midarel.DynaDoctor.Common.Util;
using Midarel.DynaDoctor.Controller;
using Midarel.DynaDoctor.Entity;
using Midarel.DynaDoctor.Entity.Buffer;
using Midarel.DynaDoctor.Manager;

namespace Midarel.DynaDoctor.Units
{
	/// <summary>
	/// システム機器の状態を管理します。
	/// </summary>
	public class UnitStatusManager
	{
		private Parameter _parameter;
		private RecordController _recorder;

		private IndicationCollection _indicationCollection;
		private ProtocolAnalyzer _analyzer;

		private IndicationMultiMap _statusMap;
		private UnitStatusEntity _unitStatus;

		public UnitStatusManager(Parameter parameter, RecordController recorder)
		{
			_parameter = parameter;
			_recorder = recorder;
		}

		/// <summary>
		/// インジケーションが指定しているユニットのうち、
		/// 接続が認識されたユニットを取得します。
		/// </summary>
		public IEnumerable<int> GetOutdoorNoList()
		{
			if (_unitStatus == null)
			{
				Initialize();
			}
			var outdoors = _unitStatus.GetConnectedOutdoors();
			// Outdoor numbers are positions in the connected list, counted from 1. Three connected
			// outdoors yield 1, 2, 3, whatever their own numbers are.
			return outdoors.Select((x, i) => i + 1);
		}

		/// <summary>
		/// インジケーションが指定しているユニットのうち、
		/// 接続が認識されたユニットを取得します。
		/// </summary>
		public IEnumerable<int> GetIndoorNoList()
		{
			if (_unitStatus == null)
			{
				Initialize();
			}
			var indoors = _unitStatus.GetConnectedIndoors();
			// Indoor numbers come from each unit's own No rather than its position.
			return indoors.Select(x => x.No);
		}

		private void Initialize()
		{
			_unitStatus = new UnitStatusEntity();
			_analyzer = new EnhancedProtocolAnalyzer(_parameter.SystemUnit, _unitStatus)
			{
				DrawingBuffer = new DrawingBuffer(_parameter.RecordSetting.FileType, _parameter.SerialSetting.CommunicationFormat)
			};

			// The order matters. SetStatusItem needs the indication collection, and SetStatusValue
			// analyzes the buffer that Accumulate fills, with the translation table already
			// attached to the analyzer.
			LoadIntication();
			LoadTranslateTable();
			SetStatusItem();
			Accumulate();
			SetStatusValue();
		}

		/// <summary>
		/// Indication ファイルを読み込みます。
		/// </summary>
		private void LoadIntication()
		{
			var equipment = _parameter.GetConnectedEquipment();
			var file = LocalizeUtil.ConvertToLocalizePath(Path.Combine(AppUtils.GetAppPath(), equipment.Indication));
			var manager = new IndicationManager();
			_indicationCollection = manager.Read(file, true);
		}

		/// <summary>
		/// 変換テーブルを読み込みます。
		/// </summary>
		private void LoadTranslateTable()
		{
			var equipment = _parameter.GetConnectedEquipment();
			var file = LocalizeUtil.ConvertToLocalizePath(Path.Combine(AppUtils.GetAppPath(), equipment.Translate));
			var manager = new KeyValueManager();
			manager.Load(file);
			_analyzer.KeyValueManager = manager;
		}

		/// <summary>
		/// 記録データのフレームを描画バッファに加算します。
		/// </summary>
		private void Accumulate()
		{
			// Only the first tenth of the view buffer's count is accumulated. A count of 250 feeds
			// frames 0 to 24, and a count under 10 feeds none.
			var count = _recorder.ViewBuffer.Count / 10;
			for (int i = 0; i < count; i++)
			{
				_analyzer.DrawingBuffer.Accumulate(_recorder.ViewBuffer.GetFrame(i), true);
			}
		}

		/// <summary>
		/// Status の項目を Indication から取得し、Map に設定します。
		/// </summary>
		private void SetStatusItem()
		{
			// マップを初期化
			_statusMap = new IndicationMultiMap();

			var items = _indicationCollection.GetIndicationCollection(IndicationGroup.Monitor, "BaseData");
			foreach (var item in items)
			{
				// The multi-map keeps every item that shares a name, so each one is analyzed
				// later.
				_statusMap.Add(item.Name, item);
			}
		}

		/// <summary>
		/// Map に保持している情報を元に、Status に値を設定します。
		/// </summary>
		protected void SetStatusValue()
		{
			foreach (var key in _statusMap.Keys)
			{
				foreach (var item in _statusMap[key])
				{
					// Titles are matched by case-insensitive prefix, in this order. Order is
					// 1-based in the indication and 0-based in the status, and only the first
					// analyzed value is stored.
					if (item.Title.ToLower().StartsWith("outdoor"))
					{
						_unitStatus.SetOutdoorValue(item.Order - 1, item.Name, _analyzer.Analyze(item.Address, item.Type, item.SubParameter)[0]);
					}
					else if (item.Title.ToLower().StartsWith("indoor"))
					{
						_unitStatus.SetIndoorValue(item.Order - 1, item.Name, _analyzer.Analyze(item.Address, item.Type, item.SubParameter)[0]);
					}
					else if (item.Title.ToLower().StartsWith("refrigerant"))
					{
						_unitStatus.SetRefrigerantValues(item.Name, _analyzer.Analyze(item.Address, item.Type, item.SubParameter)[0]);
					}
					else
					{
						_unitStatus.SetValue(item.Name, _analyzer.Analyze(item.Address, item.Type, item.SubParameter)[0]);
					}
				}
			}
		}
	}
}
