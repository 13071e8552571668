/*
 * Reads and writes objects of type T as XML through one XmlSerializer built for T, either through
 * a file path or through a stream the caller supplies. The path-based Deserialize returns null
 * instead of throwing when the path is null or empty, the file is missing, or reading fails with
 * an I/O, access or XML error. The stream overload turns only InvalidOperationException into null.
 * Neither Serialize overload catches anything. The path overloads open and close their own
 * FileStream, while the stream overloads never dispose the caller's stream.
 */
using System;
using System.IO;
using System.Xml.Serialization;

namespace VALRIVIA.Framework.Serialization
{
    /// <summary>
    /// XmlSerializer を使用してオブジェクトを XML ファイルまたはストリームに読み書きするクラスです。
    /// </summary>
    /// <typeparam name="T">シリアル化するオブジェクトの型。</typeparam>
    public class XmlFileSerializer<T> where T : class
    {
        #region フィールド変数

        /// <summary>
        /// The serializer is built in the field initializer, so a type that XmlSerializer cannot
        /// handle fails when this object is constructed, not at the first call.
        /// </summary>
        private readonly XmlSerializer _serializer = new XmlSerializer(typeof(T));

        #endregion

        #region メソッド

        /// <summary>
        /// XML ファイルからオブジェクトを逆シリアル化します。
        /// </summary>
        /// <param name="path">XML ファイルのパス。</param>
        /// <returns>逆シリアル化したオブジェクト。ファイルが無いか読み取れない場合は null。</returns>
        public T Deserialize(string path)
        {
            // The existence check turns a missing file into null without an exception; a file
            // removed after this check is covered by the IOException catch.
            if (string.IsNullOrEmpty(path) || !File.Exists(path))
                return null;

            try
            {
                // FileShare.Read lets other readers open the file at the same time but keeps
                // writers out while it is being read.
                using (FileStream stream = new FileStream(path, FileMode.Open, FileAccess.Read, FileShare.Read))
                    return (T)_serializer.Deserialize(stream);
            }
            catch (IOException)
            {
                return null;
            }
            catch (UnauthorizedAccessException)
            {
                return null;
            }
            catch (InvalidOperationException)
            {
                // XmlSerializer reports malformed XML or content that does not fit T as
                // InvalidOperationException, so a corrupt file gives null just like a missing one.
                return null;
            }
        }

        /// <summary>
        /// ストリームからオブジェクトを逆シリアル化します。
        /// </summary>
        /// <param name="stream">XML を格納しているストリーム。</param>
        /// <returns>逆シリアル化したオブジェクト。読み取れない場合は null。</returns>
        public T Deserialize(Stream stream)
        {
            try
            {
                return (T)_serializer.Deserialize(stream);
            }
            catch (InvalidOperationException)
            {
                return null;
            }
        }

        /// <summary>
        /// オブジェクトを XML ファイルにシリアル化します。既存のファイルは上書きされます。
        /// </summary>
        /// <param name="path">XML ファイルのパス。</param>
        /// <param name="graph">シリアル化するオブジェクト。</param>
        public void Serialize(string path, T graph)
        {
            // FileMode.Create creates or truncates the file before any XML is written, so an
            // exception from Serialize leaves a shortened file behind.
            using (FileStream stream = new FileStream(path, FileMode.Create, FileAccess.Write))
                _serializer.Serialize(stream, graph);
        }

        /// <summary>
        /// オブジェクトをストリームにシリアル化します。
        /// </summary>
        /// <param name="stream">書き込み先のストリーム。</param>
        /// <param name="graph">シリアル化するオブジェクト。</param>
        public void Serialize(Stream stream, T graph)
        {
            _serializer.Serialize(stream, graph);
        }

        #endregion
    }
}
