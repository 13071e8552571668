/*
 * Holds the language identifier in use and a pending candidate, and applies the candidate on
 * request: callers set Candidate, check IsPending, then call Determine to move it into Current and
 * clear it. Both setters reject null, empty and whitespace-only identifiers, so an empty value
 * only comes from the constructor or from Determine clearing the candidate. Equality and hashing
 * cover both identifiers.
 */
using System;
using System.ComponentModel;
using System.Xml.Serialization;

namespace Midarel.DynaDoctor.Entity
{
    /// <summary>
    /// 言語設定を表現する。
    /// </summary>
    public class LanguageSetting : IEquatable<LanguageSetting>
    {

        private string _current;
        private string _candidate;

        /// <summary>
        /// 実行言語の言語識別子を取得・設定する。
        /// </summary>
        [DefaultValue("")]
        [XmlAttribute]
        public string Current
        {
            get { return this._current; }
            set
            {
                // Trim() catches whitespace-only input such as "  ", which a plain empty check
                // would let through; null is tested first so Trim is never called on it.
                if (value == null || value.Trim().Equals(""))
                {
                    throw new ArgumentException("空文字を言語識別子に指定できません。", "value");
                }
                this._current = value;
            }
        }

        /// <summary>
        /// 実行言語への変更候補の言語識別子を取得・設定する。
        /// </summary>
        [XmlIgnore]
        public string Candidate
        {
            get { return this._candidate; }
            set
            {
                if (value == null || value.Trim().Equals(""))
                {
                    throw new ArgumentException("空文字を言語識別子に指定できません。", "value");
                }
                this._candidate = value;
            }
        }

        /// <summary>
        /// このインスタンスを初期化する。
        /// </summary>
        public LanguageSetting()
        {
            this._current = "";
            this._candidate = "";
        }

        /// <summary>
        /// 言語設定を使用できる状態か否かの値を取得する。
        /// </summary>
        public bool IsAvailable()
        {
            // Current is never null once constructed, so this is false only while Current is still
            // the empty string set by the constructor.
            return !string.IsNullOrEmpty(this.Current) && !(this.Current.Trim() == "");
        }

        /// <summary>
        /// これから変更後の言語に切替える予定があるか否かの値を取得する。
        /// </summary>
        public bool IsPending()
        {
            // Example: Current "ja" and Candidate "en" give true; Candidate "ja" or "" gives
            // false.
            return !this.Candidate.Equals("") && !String.Equals(this.Current, this.Candidate);
        }

        /// <summary>
        /// これから変更後の言語に切替えるを実行する。
        /// </summary>
        /// <value>
        /// IsPendingがTrueのとき、実行言語設定を切替える。
        /// 言語への変更候補設定は空文字になる。
        /// </value>
        public void Determine()
        {
            if (this.IsPending())
            {
                this.Current = Candidate;
            }
            // The field is written directly because the Candidate setter throws on an empty
            // string; the candidate is cleared even when nothing was pending.
            this._candidate = "";
        }

        #region override

        public override bool Equals(object obj)
        {
            return this.Equals(obj as LanguageSetting);
        }

        #endregion

        #region IEquatable

        public bool Equals(LanguageSetting other)
        {
            // The null test goes through operator ==, which for a non-null other ends in
            // Equals(null) returning false, so it does not recurse forever; both identifiers are
            // compared with ordinal string equality.
            return !(other == null) && this.Current.Equals(other.Current) && this.Candidate.Equals(other.Candidate);
        }

        #endregion

        public override int GetHashCode()
        {
            return this.Current.GetHashCode() ^ this.Candidate.GetHashCode();
        }

        public static bool operator ==(LanguageSetting x, LanguageSetting y)
        {
            if (Object.ReferenceEquals(x, null))
            {
                return Object.ReferenceEquals(y, null);
            }
            return x.Equals(y);
        }

        public static bool operator !=(LanguageSetting x, LanguageSetting y)
        {
            return !(x == y);
        }
    }
}
