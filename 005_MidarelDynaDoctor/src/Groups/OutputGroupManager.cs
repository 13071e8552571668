/*
 * Loads the output group collection from an XML file or from an encrypted .dat file holding the
 * same XML, choosing by extension. The parameterless Read takes the path from the "OutputGroup"
 * app setting under the application folder.
 */
using System;
using System.IO;
using VALRIVIA.Framework.Serialization;
using VALRIVIA.Framework.Security.Cryptography;
using VALRIVIA.Framework.Util;

namespace Midarel.DynaDoctor.Groups
{
	/// <summary>
	/// <see cref="OutputGroup"/>を操作するクラスです。
	/// </summary>
	public class OutputGroupManager
	{
		public OutputGroupCollection Read()
		{
			return Read(GetDefaultPath());
		}
		public OutputGroupCollection Read(string path)
		{
			if (path == null)
			{
				throw new ArgumentNullException("path");
			}

			// Lower-casing makes the check case-insensitive, so "Groups.XML" is read as XML. Any
			// other extension, including none, throws ArgumentException.
			var extension = Path.GetExtension(path).ToLowerInvariant();
			switch (extension)
			{
				case ".xml":
					return this.ReadXml(path);
				case ".dat":
					return this.ReadBinary(path);
				default:
					throw new ArgumentException(string.Format("{0} は対応していない拡張子です。", extension), "path");
			}
		}

		private OutputGroupCollection ReadXml(string path)
		{
			var serializer = new XmlFileSerializer<OutputGroupCollection>();
			return serializer.Deserialize(path);
		}

		private OutputGroupCollection ReadBinary(string path)
		{
			const string key = "<encryption-key>";
			// The whole file is read into memory and decrypted by RijndaelManager into xmlStream
			// with the constant key. The result is then copied into a new stream that starts at
			// position zero for the deserializer.
			using (var reader = new FileStream(path, FileMode.Open, FileAccess.Read))
			using (var xmlStream = new MemoryStream())
			{
				var data = new byte[reader.Length];
				reader.Read(data, 0, data.Length);

				var manager = new RijndaelManager();
				manager.Decrypt(xmlStream, data, key);

				using (var readStream = new MemoryStream(xmlStream.ToArray()))
				{
					var serializer = new XmlFileSerializer<OutputGroupCollection>();
					return serializer.Deserialize(readStream);
				}
			}
		}

		/// <summary>
		/// XML ファイルが格納している場所のパスを返します。
		/// </summary>
		private string GetDefaultPath()
		{
			return Path.Combine(AppUtils.GetAppPath(), AppUtils.GetAppSetting("OutputGroup"));
		}
	}
}
