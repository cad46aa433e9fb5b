/*
 * Defines the data returned from an import or export. A Results object is parsed from XML like the
 * Options it derives from, and carries a list of written files and a list of warnings. Each File
 * pairs a FileType with a filename, and each Warning has a type, a message and a list of
 * parameters.
 */
using System;
using System.Collections.Generic;
using Serializer = System.Xml.Serialization.XmlSerializer;
using System.Xml.Serialization;
using System.Windows.Forms;

namespace Dravarel.MGDS.ImportExport
{
	public class File
	{
		private FileType m_FileType;
		public FileType FileType
		{
			get
			{
				return m_FileType;
			}
			set
			{
				m_FileType = value;
			}
		}

		private String m_Filename;
		public String Filename
		{
			get
			{
				return m_Filename;
			}
			set
			{
				m_Filename = value;
			}
		}
	}

	public class Warning
	{
		private String m_WarningType;
		public String WarningType
		{
			get
			{
				return m_WarningType;
			}
			set
			{
				m_WarningType = value;
			}
		}

		private String m_WarningMessage;
		public String WarningMessage
		{
			get
			{
				return m_WarningMessage;
			}
			set
			{
				m_WarningMessage = value;
			}
		}

		/// <summary>
		/// Starts empty, so Params is never null unless a caller sets it to null.
		/// </summary>
		private List<Object> m_Params = new List<Object>();
		public List<object> Params
		{
			get { return m_Params; }
			set { m_Params = value; }
		}
	}

	public class Results : Options
	{
		/// <summary>
		/// Parses XML into a Results instance.
		/// </summary>
		public static Results Create(String xml)
		{
			// Create is static and cannot reach the virtual ExtraTypes, so it passes the static
			// array that the override also returns, which is empty for now.
			return CreateImp<Results>(xml, ExtraTypesStatic);
		}

		private List<File> m_Files = new List<File>();
		public List<File> Files
		{
			get { return m_Files; }
			set { m_Files = value; }
		}

		private List<Warning> m_Warnings = new List<Warning>();
		public List<Warning> Warnings
		{
			get { return m_Warnings; }
			set { m_Warnings = value; }
		}

		protected static Type[] ExtraTypesStatic
		{
			get
			{
				return new Type[] { };
			}
		}

		protected override Type[] ExtraTypes
		{
			get
			{
				return ExtraTypesStatic;
			}
		}
	}

}
