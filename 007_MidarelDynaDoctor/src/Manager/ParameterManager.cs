/*
 * Loads and saves the Parameter settings as XML, with file paths taken from the application's
 * settings and resolved against the application directory. Reading falls back to a second,
 * initial-settings file when the main file yields nothing, and to a new Parameter if that also
 * yields nothing.
 */
using System.IO;
using System.Xml.Serialization;
using VALRIVIA.Framework.Serialization;
using VALRIVIA.Framework.Util;
using Midarel.DynaDoctor.Entity;

namespace Midarel.DynaDoctor.Manager
{
    /// <summary>
    /// パラメータ管理情報クラス
    /// </summary>
    public class ParameterManager
    {
        #region " Constructors and Destructors "
        /// <summary>
        /// パラメータ管理情報クラスの初期化
        /// </summary>
        public ParameterManager()
        {
        }
        #endregion

        #region " Public Methods "
        /// <summary>
        /// パラメータ情報を読み込む
        /// </summary>
        /// <returns>パラメータ情報</returns>
        public Parameter Read()
        {
            string path = Path.Combine(AppUtils.GetAppPath(), AppUtils.GetAppSetting("Parameter"));
            return Read(path);
        }


        public Parameter Read(string path)
        {

            XmlFileSerializer<Parameter> serializer = new XmlFileSerializer<Parameter>();
            Parameter parameter = serializer.Deserialize(path);
            // 言語ファイルが存在しない時はデフォルトを取得する。
            if (parameter == null)
            {
                parameter = ReadInitialParameter();
            }
            else
            {
                // A file that loads but has an empty language keeps all its other values and takes
                // only Language from the initial settings.
                if (!parameter.Language.IsAvailable())
                {
                    parameter.Language = ReadInitialParameter().Language;
                }
            }

            return parameter;
        }

        private Parameter ReadInitialParameter()
        {
            string path = Path.Combine(AppUtils.GetAppPath(), AppUtils.GetAppSetting("Initial"));
            // The ?? fallback means the caller never gets null, even when the initial file yields
            // nothing.
            return new XmlFileSerializer<Parameter>().Deserialize(path)
                      ?? new Parameter();
        }

        /// <summary>
        /// パラメータ情報を書き込む
        /// </summary>
        /// <param name="entity">設定情報</param>
        public void Write(Parameter entity)
        {
            string path = Path.Combine(AppUtils.GetAppPath(), AppUtils.GetAppSetting("Parameter"));

            Write(path, entity);
        }

        public void Write(string path, Parameter entity)
        {
            XmlFileSerializer<Parameter> serializer = new XmlFileSerializer<Parameter>();
            // Writes only to the given path; the initial-settings file is never written here.
            serializer.Serialize(path, entity);
        }
        #endregion

    }
}
