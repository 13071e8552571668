namespace Midarel.DynaDoctor.Activation
{
    /// <summary>
    /// プロテク情報の参照を行います。
    /// </summary>
    public class ProtectInfomation
    {
        /// <summary>
        /// Shared with the controller, so the values read here always reflect the provider's
        /// current state.
        /// </summary>
        private IActivationProvider provider;

        /// <summary>
        /// <see cref="ProtectInfomation"/> クラスのインスタンスを初期化します。
        /// </summary>
        /// <param name="provider">プロテク情報を取得する機能を提供するプロバイダーです。</param>
        internal ProtectInfomation(IActivationProvider provider)
        {
            this.provider = provider;
        }

        /// <summary>
        /// ライセンスの使用可能回数を取得します。
        /// </summary>
        /// <value>
        /// <para>1 以上 255 以下: 回数が返ります。</para>
        /// <para>-1            : 回数に制限はありません。</para>
        /// </value>
        public int Count
        {
            get
            {
                // The exception carries no message and the Nothing code. The constructor is
                // internal, and the controller passes a non-null provider.
                if (HasProvider() == false)
                {
                    throw new ActivationException();
                }

                // The limit values come from the provider's properties, which the controller
                // refreshed through QueryProtectInfomation before creating this object.
                return provider.Count;
            }
        }

        /// <summary>
        /// ライセンスの使用可能日数を取得します。
        /// </summary>
        /// <value>
        /// <para>1 以上 255 以下: 日数が返ります。</para>
        /// <para>-1            : 日数に制限はありません。</para>
        /// </value>
        public int Days
        {
            get
            {
                if (HasProvider() == false)
                {
                    throw new ActivationException();
                }

                return provider.Days;
            }
        }

        /// <summary>
        /// ライセンスの使用可能月数を取得します。
        /// </summary>
        /// <value>
        /// <para>1 以上 255 以下: 月数が返ります。</para>
        /// <para>-1            : 月数に制限はありません。</para>
        /// </value>
        public int Months
        {
            get
            {
                if (HasProvider() == false)
                {
                    throw new ActivationException();
                }

                return provider.Months;
            }
        }

        /// <summary>
        /// 有効期限を取得します。
        /// </summary>
        /// <value>
        /// <para>201903 ～ 209912 : yyyyMM で表記された有効期限が返ります (簡易的に年 200 歳まで有効)。</para>
        /// <para>-1              : 有効期限に制限はありません。</para>
        /// </value>
        public int Expiration
        {
            get
            {
                if (HasProvider() == false)
                {
                    throw new ActivationException();
                }

                // Format yyyyMM: for example, 202503 means March 2025. -1 means no expiry.
                return provider.Expiration;
            }
        }

        /// <summary>
        /// ライセンスの残使用可能回数を取得します。
        /// </summary>
        /// <value>
        /// <para>0 以上 255 以下: 回数が返ります。</para>
        /// <para>-1            : 回数に制限はありません。</para>
        /// </value>
        public int RemainCount
        {
            get
            {
                if (HasProvider() == false)
                {
                    throw new ActivationException();
                }

                // Each read queries the kit again, so two reads in a row can differ.
                return provider.QueryRemainCount();
            }
        }

        /// <summary>
        /// ライセンスの残使用可能日数を取得します。
        /// </summary>
        /// <value>
        /// <para>0 以上 255 以下: 日数が返ります。</para>
        /// <para>-1            : 日数に制限はありません。</para>
        /// </value>
        public int RemainDays
        {
            get
            {
                if (HasProvider() == false)
                {
                    throw new ActivationException();
                }

                return provider.QueryRemainDays();
            }
        }

        /// <summary>
        /// ライセンスの残使用可能月数を取得します。
        /// </summary>
        /// <value>
        /// <para>0 以上 255 以下: 月数が返ります。</para>
        /// <para>-1            : 月数に制限はありません。</para>
        /// </value>
        public int RemainMonths
        {
            get
            {
                if (HasProvider() == false)
                {
                    throw new ActivationException();
                }

                return provider.QueryRemainMonths();
            }
        }

        /// <summary>
        /// This is the only guard shared by all the getters.
        /// </summary>
        private bool HasProvider()
        {
            return provider != null;
        }
    }
}
