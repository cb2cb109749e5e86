/*
 * Declares a short-backed tag for kinds of transported data, plus internal enums whose numeric
 * values match the constants used with the Windows WinVerifyTrust call.
 */
using System;
using System.IO;
using System.Net.NetworkInformation;
using System.Net.Security;
using System.Net.Sockets;
using System.Security.Cryptography.X509Certificates;
using System.Xml.Serialization;
using Microsoft.Win32;
using System.ServiceModel;

namespace Xi.Common.Support {
	public enum TransportDataType : short {
		Unknown = 0,
		Double,
		Uint,
		Object,
		EventMessage,
		/// <summary>
		/// Equals 5, one past the last real kind, because members count up from Unknown = 0.
		/// </summary>
		MaxTransportDataType
	}

	#region Unmanaged API stuff
	enum WinTrustDataChoice : uint {
		/// <summary>
		/// Starts at 1, so the later members take 2 through 5; the numbers must match the native
		/// constants.
		/// </summary>
		File = 1,
		Catalog,
		Blob,
		Signer,
		Certificate
	}

	enum WinTrustDataUIChoice : uint {
		All = 1,
		None,
		NoBad,
		NoGood
	}

	enum WinTrustDataRevocationChecks : uint {
		None = 0,
		WholeChain
	}

	enum WinTrustDataStateAction : uint {
		Ignore = 0,
		Verify,
		Close,
		AutoCache,
		AutoCacheFlush
	}

	enum WinTrustDataUIContext : uint {
		Execute = 0,
		Install
	}

	enum WinVerifyTrustResult : uint {
		Success = 0,
		/// <summary>
		/// These are HRESULT-style codes, so Success is zero and every failure has the high bit
		/// set.
		/// </summary>
		ProviderUnknown = 0x800b0001,
		ActionUnknown = 0x800b0002,
		SubjectFormUnknown = 0x800b0003,
		SubjectNotTrusted = 0x800b0004,
	}
	#endregion
}
