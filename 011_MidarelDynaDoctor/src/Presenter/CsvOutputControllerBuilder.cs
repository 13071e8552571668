/*
 * Builds a composite CSV output controller from the loaded recording. Build first loads the
 * recording through a RecordController, then reads the connected equipment's indication
 * definitions and the localized output group definitions. For each group type and each unit
 * number, it filters the indications into a column-ordered list and adds one child
 * OutputController, which gets its own destination file. All children share one UnitStatusEntity,
 * one split range factory and the recorder's buffered data. Start, Complete and Aborted build
 * states are reported through BuildStateChanged, and any failure makes Build return null.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using Midarel.DynaDoctor.Controller;
using Midarel.DynaDoctor.Entity;
using Midarel.DynaDoctor.File;
using Midarel.DynaDoctor.Filters;
using Midarel.DynaDoctor.Groups;
using Midarel.DynaDoctor.Ranges;
using Midarel.DynaDoctor.Views;
using Midarel.DynaDoctor.ViewModels;
using Midarel.DynaDoctor.Extensions;
using Midarel.DynaDoctor.Manager;
using Midarel.DynaDoctor.Utility;
using VALRIVIA.Framework.Common;
using FileType = Midarel.DynaDoctor.FileType;
using Midarel.DynaDoctor.Common.Util;
using VALRIVIA.Framework.Util;
using AppUtils = VALRIVIA.Framework.Util.AppUtils;
using VALRIVIA.Framework.UI.Forms.Control;

namespace Midarel.DynaDoctor.Presenter
{
    /// <summary>
    /// CSV変換コントローラの構築を行うビルダークラス。
    /// </summary>
	public class CsvOutputControllerBuilder
    {
        /// <summary>
        /// 構築状態変更で発生するイベント
        /// </summary>
        public event ProcessStateChangedEventHandler BuildStateChanged;

        /// <summary>
        /// 分割行数
        /// </summary>
        private const int SplitCount = 90000;

        /// <summary>
        /// パラメータ
        /// </summary>
        public Parameter Parameter { get; set; }

        /// <summary>
        /// 画面イベントコンテキスト
        /// </summary>
        public CsvOutputViewModel Context { get; set; }

        /// <summary>
        /// 画面
        /// </summary>
        public IMainView View { get; set; }

        /// <summary>
        /// 出力コントローラを構築して返す。
        /// </summary>
        /// <returns>出力コントローラ</returns>
        public AbstractOutputController Build()
        {
            // Any exception thrown while building is caught here, so Build reports Aborted and
            // returns null instead of a partial controller; callers treat null as nothing to run.
            try
            {
                // Start is raised before any definition or recording file is read.
                OnBuildStateChanged(ProcessState.Start);

                // 複合出力コントローラの生成
                var outputController = new OutputCompositeController
                {
                    SynchronizingObject = (ISynchronizeInvoke)View
                };

                // 返却するコントローラが参照するステータスエンティティを生成する。
                var unitstatus = new UnitStatusEntity();

                // 変換先機器の指標情報取得
                var indicationCollection = GetSourceIndication();

                // 変換先機器のグループ定義情報取得
                var outputGroupCollection = GetSourceOutputGroup();

                // フィルタエンジンのインスタンス生成
                var filterEngine = new IndicationFilterEngine();

                // 出力範囲の分割方法を決定するインスタンスを生成する。
                IOutputRangeFactory splitOutputter = new SplitOutputRangeFactory(SplitCount);

                // 出力コントローラのデータソースとなるコントローラ
                var recorder = CreateRecordController();

                // グループ毎のパラメータ取得
                var groupParameter = CreateGroupParameter(recorder);

                // マルチ独自グループ分だけ繰り返し
                foreach (GroupParameter param in groupParameter)
                {
                    // グループのNo毎に
                    foreach (int no in param.NoList)
                    {
                        // 指標情報の構築
                        OutputGroup group = (from g in outputGroupCollection where g.Type == param.Type select g).First().Generate(no);
                        // The first group definition whose Type matches is used, and First throws
                        // if none matches, which ends in Aborted. Generate(no) yields
                        // number-specific filter settings. Sorting by ColumnIndex keeps the CSV
                        // columns in definition order.
                        List<IndicationItem> list = filterEngine.Filter(indicationCollection, group.FilterSettings)
                                                                .OrderBy(x => x.ColumnIndex).ToList();

                        // 指標が空の場合
                        if (list.IsEmpty())
                        {
                            // A group number whose filter keeps no indications gets no child
                            // controller, so no file is produced for it.
                            continue;
                        }

                        // 個別のグループ用出力コントローラの生成
                        OutputController outputer = new OutputController()
                        {
                            SynchronizingObject = outputController.SynchronizingObject
                        };
                        // Every child gets its own analyzer, but all analyzers and status actions
                        // refer to the same unitstatus instance.
                        outputer.Analyzer = this.CreateAnalyzer(unitstatus);
                        outputer.SourceSetting = this.CreateConvertSourceInfo();
                        outputer.DestinationSetting = this.CreateConvertDestinationInfo(group);
                        outputer.IndicationCollection = list;
                        // The status action is built from the full indication collection, not the
                        // filtered list, so it can reach the base data items whatever the group
                        // filter keeps.
                        outputer.SetStatusAction = this.CreateSetStatusAction(unitstatus, indicationCollection);
                        // One factory instance, created with SplitCount (90000) as its split row
                        // count, is shared by every child.
                        outputer.OutputRangeFactory = splitOutputter;
                        outputer.MinimumIntervalSeconds = 0;

                        // 複合出力コントローラに子供として出力コントローラを追加する。
                        outputer.SourceFrames.Add(recorder.ViewBuffer.ToList());
                        // ToList gives each child a new list of the buffer's current items; the
                        // items themselves are not copied.
                        outputController.Children.Add(outputer);
                    }
                }

                // Complete is raised even when every list was empty and the composite has no
                // children.
                OnBuildStateChanged(ProcessState.Complete);

                return outputController;
            }
            catch
            {
                OnBuildStateChanged(ProcessState.Aborted);
                return null;
            }
        }

        /// <summary>
        /// Build reads ViewBuffer after this returns, so Load is called only after the record
        /// setting, serial setting and buffer pool are assigned. The concrete controller depends on
        /// the communication format.
        /// </summary>
        private RecordController CreateRecordController()
        {
            var rec = RecordControllerFactory.Create(this.Parameter.SerialSetting.CommunicationFormat);
            rec.RecordEntity = this.Parameter.RecordSetting;
            rec.SerialSetting = this.Parameter.SerialSetting;
            rec.BufferPool = new BufferPool();
            rec.IsCompactable = true;
            rec.Load();
            return rec;
        }

        /// <summary>
        /// Yields the outdoor entry first and the indoor entry second, which sets the order in
        /// which children are added.
        /// </summary>
        private IEnumerable<GroupParameter> CreateGroupParameter(RecordController recorder)
        {
            return GroupParameter.Create(this.Parameter, recorder);
        }

        /// <summary>
        /// Describes the recording as the conversion source: its format, file type, version and a
        /// single file path.
        /// </summary>
        private ConvertEntity CreateConvertSourceInfo()
        {
            ConvertEntity sourceInfo = new ConvertEntity();
            sourceInfo.CommunicationFormat = this.Parameter.SerialSetting.CommunicationFormat;
            sourceInfo.FileType = this.Parameter.RecordSetting.FileType;
            sourceInfo.FileVersion = this.Parameter.RecordSetting.FileVersion;
            sourceInfo.FilePathCollection.Add(this.Parameter.RecordSetting.FileName);
            return sourceInfo;
        }

        /// <summary>
        /// The destination keeps the recording's file name under the chosen output folder, e.g.
        /// CsvOutputPath "D:\out" with FileName "C:\rec\data.bin" gives "D:\out\data.bin". That
        /// path, the group suffix and ".csv" are then passed to FileNameUtility.CreateFileName.
        /// </summary>
        private ConvertEntity CreateConvertDestinationInfo(OutputGroup group)
        {
            string defaultFileName = System.IO.Path.Combine(this.Context.CsvOutputPath, System.IO.Path.GetFileName(this.Parameter.RecordSetting.FileName));
            return CreateDestinationInfo(FileNameUtility.CreateFileName(defaultFileName, group.Suffix, ".csv", true));
        }

        /// <summary>
        /// The destination uses the source's communication format, but its file type is fixed to
        /// Txt.
        /// </summary>
        private ConvertEntity CreateDestinationInfo(string destinationPath)
        {
            ConvertEntity destinationInfo = new ConvertEntity();
            destinationInfo.CommunicationFormat = this.Parameter.SerialSetting.CommunicationFormat;
            destinationInfo.FileType = FileType.Txt;
            destinationInfo.FilePathCollection.Add(destinationPath);
            return destinationInfo;
        }

        /// <summary>
        /// Each analyzer writes into the shared status entity and gets a drawing buffer chosen by
        /// file type and format. It also gets a key/value table loaded from the connected
        /// equipment's Translate file, located under the application path and localized.
        /// </summary>
        private IProtocolAnalyzer CreateAnalyzer(UnitStatusEntity unitStatus)
        {
            var converter = new EnhancedProtocolAnalyzer(this.Parameter.SystemUnit, unitStatus);
            converter.TemperatureUnit = this.Parameter.TemperatureUnit;
            converter.DrawingBuffer = new Entity.Buffer.DrawingBuffer(this.Parameter.RecordSetting.FileType, this.Parameter.SerialSetting.CommunicationFormat);

            KeyValueManager manager = new KeyValueManager();
            var path = LocalizeUtil.ConvertToLocalizePath(System.IO.Path.Combine(AppUtils.GetAppPath(), this.Parameter.GetConnectedEquipment().Translate));
            manager.Load(path);
            converter.KeyValueManager = manager;
            return converter;
        }

        /// <summary>
        /// Every item title has its "{GroupNo}" placeholder replaced with the system unit's group,
        /// e.g. "Unit {GroupNo}" with group 2 becomes "Unit 2".
        /// </summary>
        private IndicationCollection GetSourceIndication()
        {
            ConnectableEquipmentEntity connectableEquipment = this.Parameter.GetConnectedEquipment();
            var path = LocalizeUtil.ConvertToLocalizePath(System.IO.Path.Combine(AppUtils.GetAppPath(), connectableEquipment.Csv));

            IndicationCollection indicationCollection = new IndicationManager().Read(path, true);
            indicationCollection.ForEach(x =>
                {
                    x.Items.ForEach(y => y.Title = y.Title.Replace("{GroupNo}", this.Parameter.SystemUnit.Group.ToString()));
                });

            return indicationCollection;
        }

        /// <summary>
        /// Group definitions come from the localized path for "OutputGroup".
        /// </summary>
        private OutputGroupCollection GetSourceOutputGroup()
        {
            return new OutputGroupManager().Read(LocalizeUtil.GetLocalizedPath("OutputGroup"));
        }

        /// <summary>
        /// The base data items are looked up once here. Each call of the returned action passes
        /// them, the shared status and the calling analyzer to UnitStatusUpdater.Update.
        /// </summary>
        private Action<IProtocolAnalyzer> CreateSetStatusAction(UnitStatusEntity unitStatus, IndicationCollection sourceIndication)
        {
            var baseDataItem = sourceIndication.GetIndicationCollection(IndicationGroup.BaseData, "BaseData");
            return (analyzer) => Midarel.DynaDoctor.Units.UnitStatusUpdater.Update(unitStatus, baseDataItem, analyzer);
        }

        /// <summary>
        /// With no subscribers nothing is raised. When a view is set, BeginInvoke posts the handler
        /// to the view's thread without waiting, so Build continues before the handler runs. With
        /// no view, the handler runs on the calling thread.
        /// </summary>
        private void OnBuildStateChanged(ProcessState state)
        {
            var handler = this.BuildStateChanged;
            if (handler == null)
            {
                return;
            }

            var args = new ProcessStateChangedEventArgs(state, "");
            var synchronizer = (ISynchronizeInvoke)this.View;
            if (synchronizer != null)
            {
                synchronizer.BeginInvoke(handler, new object[] { this, args });
            }
            else
            {
                handler.Invoke(this, args);
            }
        }
    }
}
