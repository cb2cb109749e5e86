using System;

namespace Xi.Common.Support {
	/// <summary>
	/// The OEM settings: the company shown in certificates, the name of the server's Windows
	/// service, and the OEM ID that the default ports are offset by.
	/// </summary>
	public sealed class COEMInfo {
		private static readonly COEMInfo sm_cInstance = new COEMInfo();

		private COEMInfo() {
			CompanyName = "Xi Server";
			ServiceName = "XiServer";
			OemID = 0;
		}

		public static COEMInfo Instance {
			get { return sm_cInstance; }
		}

		public string CompanyName { get; private set; }
		public string ServiceName { get; private set; }
		public int OemID { get; private set; }
	}
}
