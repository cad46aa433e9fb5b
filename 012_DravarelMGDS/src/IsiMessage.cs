/*
 * Declares native-interop and constant data for the CADfiler and CADlink layer: the isiMsg lookup
 * from isimsg10.dll with its message resource ids, CADlink session return codes, and fixed numbers
 * for colors, phases and vertex positions. Conv, Col, PhaseNum and VertexAt have private
 * constructors, so they only hold constants or nested enums.
 */
using System;
using System.Runtime.InteropServices;

namespace Dravarel.MGDS
{
	//
	// ISI error message string resource ids
	//
	class IsiMessage
	{
		/// <summary>
		/// Takes an id such as IDS_ISI_CADFILER_APP_ERROR and returns an unmanaged pointer rather
		/// than a managed string, so the caller has to read the text from it.
		/// </summary>
		[DllImport("isimsg10.dll",
			EntryPoint = "isiMsg",
			CharSet = CharSet.Unicode)]
		public static extern IntPtr isiMsg(UInt32 id);

		public const int IDS_ISI_CADFILER_APP_ERROR = 214;
		public const int IDS_ISI_CADLINK_APP_ERROR = 215;
		public const int IDS_ISI_CADLINK_ARRAY_ERROR = 216;
		public const int IDS_ISI_CADLINK_CONVSTARTFAIL = 222;
		public const int IDS_ISI_CADLINK_CONVSTARTTIMEOUT = 223;
	}


	// CADlink session 

	class Conv
	{
		public const int AnySession = 0;

		private Conv()
		{
		}

		[Serializable()]
		public enum Ret
		{
			Fail,
			OK,
			RefCount,
			Timeout,
			Active
		}

		[Serializable()]
		public enum Ref
		{
			NoRefCount,
			RefCount
		}
	}


	// Color CADfiler color range

	public class Col
	{
		public const int Background = 0;
		public const int Col1 = 1;
		public const int Col2 = 2;
		public const int Col3 = 3;
		public const int Col4 = 4;
		public const int Col5 = 5;
		public const int Col6 = 6;
		public const int Col7 = 7;
		public const int Col8 = 8;
		public const int Col9 = 9;
		public const int Col10 = 10;
		public const int Col11 = 11;
		public const int Col12 = 12;
		public const int Col13 = 13;
		public const int Col14 = 14;
		public const int Col15 = 15;
		public const int Col16 = 16;
		public const int Col17 = 17;
		public const int Col18 = 18;
		public const int Col19 = 19;
		public const int Col20 = 20;
		public const int Col21 = 21;
		public const int Col22 = 22;
		public const int Col23 = 23;
		public const int Col24 = 24;
		public const int Col25 = 25;
		public const int Col26 = 26;
		public const int Col27 = 27;
		public const int Col28 = 28;
		public const int Col29 = 29;
		public const int Col30 = 30;
		public const int Max = 256;
		/// <summary>
		/// Select is -1, below Background, so it cannot match a real color index.
		/// </summary>
		public const int Select = -1;

		private Col()
		{
		}
	}


	// CADfiler phase types

	public class PhaseNum
	{
		public const int FastDraw = -2;
		private PhaseNum()
		{
		}
	}

	public class VertexAt
	{
		/// <summary>
		/// Both are negative, so neither can match a zero-based vertex index.
		/// </summary>
		public const int Start = -1;
		public const int End = -2;
		private VertexAt()
		{
		}
	}
}
