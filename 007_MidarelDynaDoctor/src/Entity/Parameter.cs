/*
 * Gathers the application's persisted settings into one object that ParameterManager reads from
 * and writes to an XML file. The constructor gives every settable property a usable default, so a
 * fresh instance has non-null collections and entities, and a deserialized one keeps those
 * defaults for elements its XML lacks when the serializer constructs it first, as XmlSerializer
 * does. The XmlIgnore'd equipment collection is never persisted and starts empty, and
 * SystemUnitEquipment resolves the system unit entry against it.
 */
using System.ComponentModel;
using System.Xml.Serialization;
using Midarel.Common.Util;
using Midarel.DynaDoctor;

namespace Midarel.DynaDoctor.Entity
{
    public class Parameter
    {
        private LanguageSetting _Language;
        private RefrigerantType _RefrigerantType;
        private EquipmentAttribute _EquipmentAttribute;
        private EquipmentCollection _EquipmentCollection;
        private ConvertUtils.TemperatureUnits _TemperatureUnit;
        private GraphSettingCollection _GraphSettingCollection;
        private int _GraphInterval;
        private HistoryCollection _HistoryCollection;
        private RecordEntity _RecordEntity;
        private SerialSettingEntity _SerialSetting;
        private SystemUnitEntity _SystemUnitEntity;
        private bool _UseCycleMap;
        private bool _EnabledCycleMap;

        /// <summary>
        /// 言語設定
        /// </summary>
        public LanguageSetting Language
        {
            get { return _Language; }
            set { _Language = value; }
        }

        /// <summary>
        /// 冷媒設定
        /// </summary>
        [DefaultValue(RefrigerantType.R407c)]
        public RefrigerantType RefrigerantType
        {
            get { return _RefrigerantType; }
            set { _RefrigerantType = value; }
        }

        /// <summary>
        /// アプリケーション特性の設定（オプション）
        /// </summary>
        public EquipmentAttribute EquipmentAttribute
        {
            get { return _EquipmentAttribute; }
            set { _EquipmentAttribute = value; }
        }

        /// <summary>
        /// 基器集積群
        /// </summary>
        [XmlIgnore]
        public EquipmentCollection EquipmentCollection
        {
            get { return _EquipmentCollection; }
            set { _EquipmentCollection = value; }
        }

        /// <summary>
        /// 温度単位
        /// </summary>
        public ConvertUtils.TemperatureUnits TemperatureUnit
        {
            get { return _TemperatureUnit; }
            set { _TemperatureUnit = value; }
        }

        /// <summary>
        /// グラフ設定
        /// </summary>
        public GraphSettingCollection GraphSettingCollection
        {
            get { return _GraphSettingCollection; }
            set { _GraphSettingCollection = value; }
        }

        /// <summary>
        /// グラフ更新時間設定(単位：ms)
        /// </summary>
        [DefaultValue(1000)]
        public int GraphInterval
        {
            get { return _GraphInterval; }
            set { _GraphInterval = value; }
        }

        /// <summary>
        /// 履歴
        /// </summary>
        [XmlArray("History")]
        [XmlArrayItem(typeof(HistoryEntity))]
        public HistoryCollection HistoryCollection
        {
            // Serialized as a History element whose children are HistoryEntity items, as set by
            // the XmlArray attributes.
            get { return _HistoryCollection; }
            set { _HistoryCollection = value; }
        }

        /// <summary>
        /// データログ設定
        /// </summary>
        public RecordEntity RecordEntity
        {
            get { return _RecordEntity; }
            set { _RecordEntity = value; }
        }

        /// <summary>
        /// 通信設定
        /// </summary>
        public SerialSettingEntity SerialSetting
        {
            get { return _SerialSetting; }
            set { _SerialSetting = value; }
        }

        /// <summary>
        /// Identifies, by type and number, which entry of EquipmentCollection is the system unit;
        /// SystemUnitEquipment does the lookup.
        /// </summary>
        public SystemUnitEntity SystemUnitEntity
        {
            get { return _SystemUnitEntity; }
            set { _SystemUnitEntity = value; }
        }

        public bool UseCycleMap
        {
            get { return _UseCycleMap; }
            set { _UseCycleMap = value; }
        }

        public bool EnabledCycleMap
        {
            get { return _EnabledCycleMap; }
            set { _EnabledCycleMap = value; }
        }

        /// <summary>
        /// Read-only and computed on each access, so XmlSerializer does not write it; it needs both
        /// EquipmentCollection and SystemUnitEntity to be non-null, which the constructor provides
        /// unless a caller later sets them to null.
        /// </summary>
        public AbstractEquipment SystemUnitEquipment
        {
            get
            {
                return EquipmentCollection.GetEquipment(
                    SystemUnitEntity.Type, SystemUnitEntity.No);
            }
        }

        public Parameter()
        {
            // These values match the DefaultValue attributes on RefrigerantType and GraphInterval;
            // XmlSerializer omits a property equal to its DefaultValue when writing, so the
            // constructor must supply the same value for the omitted element to read back
            // correctly.
            RefrigerantType = RefrigerantType.R407c;
            EquipmentAttribute = EquipmentAttribute.None;
            EquipmentCollection = new EquipmentCollection();
            // default(...) is the enum's zero value.
            TemperatureUnit = default(ConvertUtils.TemperatureUnits);
            GraphSettingCollection = new GraphSettingCollection();
            GraphInterval = 1000;
            HistoryCollection = new HistoryCollection();
            RecordEntity = new RecordEntity();
            SerialSetting = new SerialSettingEntity();
            SystemUnitEntity = new SystemUnitEntity();
            // With no DefaultValue attributes, these flags are written even when true, and stay
            // true when their elements are absent.
            UseCycleMap = true;
            EnabledCycleMap = true;
            // An empty LanguageSetting reports IsAvailable as false, which ParameterManager.Read
            // uses to substitute the initial file's language.
            Language = new LanguageSetting();
            // Written through the backing field right after RecordEntity is created, so it applies
            // to that same instance.
            this._RecordEntity.Cycle = Cycle.Pt36;
        }
    }
}
