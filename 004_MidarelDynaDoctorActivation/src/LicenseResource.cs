/*
 * Holds the settings ActivationController.Initialize needs: protection DLL path, resource file
 * path, lockword and key bytes. The static Read and Write overloads check their arguments and then
 * hand off to a new LicenseResourceManager on each call, which does the encryption and XML
 * conversion. The manager repeats the same path checks.
 */
using System;
using System.IO;
using System.Xml.Serialization;
using VALRIVIA.Framework.Serialization;
using VALRIVIA.Framework.Security.Cryptography;

namespace Midarel.DynaDoctor.Activation
{
    /// <summary>
    /// ライセンスを特定するための情報です。
    /// </summary>
    [Serializable]
    public class LicenseResource
    {
        /// <summary>
        /// <see cref="LicenseResource"/> クラスのインスタンスを初期化します。
        /// </summary>
        public LicenseResource()
        {
            // Defaults are empty, not null. Initialize still rejects an empty FunctionFile or
            // ResourceFile, so a fresh instance must be filled in before use.
            FunctionFile = string.Empty;
            ResourceFile = string.Empty;
            Lockword = string.Empty;
            // An empty array rather than null lets Initialize wrap it in a MemoryStream without
            // throwing, which gives an empty key stream.
            ProtectKey = new byte[0];
            Disabled = false;
        }

        public static LicenseResource Read(string path)
        {
            if (path == null)
            {
                throw new ArgumentNullException(nameof(path));
            }
            // An empty path throws ArgumentException whose message, not parameter name, is "path".
            if (path.Length == 0)
            {
                throw new ArgumentException("path");
            }
            // A missing file is reported as FileLoadException with no message, before any stream
            // is opened.
            if (File.Exists(path) == false)
            {
                throw new FileLoadException();
            }

            var manager = new LicenseResourceManager();

            var graph = manager.Read(path);

            return graph;
        }

        /// <summary>
        /// No file checks here. The manager reads stream.Length bytes, so the stream must support
        /// Length.
        /// </summary>
        public static LicenseResource Read(Stream stream)
        {
            if (stream == null)
            {
                throw new ArgumentNullException(nameof(stream));
            }

            var manager = new LicenseResourceManager();

            var graph = manager.Read(stream);

            return graph;
        }

        /// <summary>
        /// The manager opens the path with FileMode.Create, so an existing file is overwritten.
        /// </summary>
        public static void Write(string path, LicenseResource graph)
        {
            if (path == null)
            {
                throw new ArgumentNullException(nameof(path));
            }
            if (path.Length == 0)
            {
                throw new ArgumentException("path");
            }
            if (graph == null)
            {
                throw new ArgumentNullException(nameof(graph));
            }

            var manager = new LicenseResourceManager();

            manager.Write(path, graph);
        }

        public static void Write(Stream stream, LicenseResource graph)
        {
            if (stream == null)
            {
                throw new ArgumentNullException(nameof(stream));
            }
            if (graph == null)
            {
                throw new ArgumentNullException(nameof(graph));
            }

            var manager = new LicenseResourceManager();

            manager.Write(stream, graph);
        }

        #region -- Properties --

        /// <summary>
        /// プロテクトキット本体の DLL のパスを設定、または、取得します。
        /// </summary>
        /// <value>
        /// プロテクトキット本体の DLL のパス。
        /// </value>
        public string FunctionFile { get; set; }

        /// <summary>
        /// プロテクト情報を保持するファイルのパスを設定、または、取得します。
        /// </summary>
        /// <value>
        /// プロテクト情報を保持するファイルのパス。
        /// </value>
        public string ResourceFile { get; set; }

        /// <summary>
        /// ロックワードを設定、または、取得します。
        /// </summary>
        /// <value>
        /// ロックワード。
        /// </value>
        public string Lockword { get; set; }

        /// <summary>
        /// プロテクトキーを設定、または、取得します。
        /// </summary>
        /// <value>
        /// プロテクトキー。
        /// </value>
        public byte[] ProtectKey { get; set; }

        /// <summary>
        /// ライセンスが無効にされているかを示す値を設定、または、取得します。
        /// </summary>
        /// <value>
        /// ライセンスが無効にされている場合は true、それ以外の場合は false。
        /// </value>
        public bool Disabled { get; set; }

        #endregion
    }
}
