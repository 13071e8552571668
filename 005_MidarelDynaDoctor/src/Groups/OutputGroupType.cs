namespace Midarel.DynaDoctor.Groups
{
	/// <summary>
	/// CSV に出力する室外、室内機のデータの出力の単位を表現します。
	/// </summary>
	public enum OutputGroupType
	{
		/// <summary>
		/// 室外機の単位を表現します。
		/// </summary>
		Outdoor,

		/// <summary>
		/// 室内機の単位を表現します。
		/// </summary>
		Indoor,
	}
}
