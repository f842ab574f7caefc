/*
 * Declares combinable bit flags, each a distinct power of two, recording which list formatting
 * properties were set.
 */
using System;
using Microsoft.Win32;

namespace yahoo {
	[Flags()]
	internal enum TStringsDefined {
		Delimiter = 0x1, QuoteChar = 0x2, NameValueSeparator = 0x4
	};
}
