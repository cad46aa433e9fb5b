/*
 * Holds the SketchUp import settings: a raster file folder and an assemblies flag that starts
 * true. Create builds them from XML through the inherited CreateImp helper.
 */
using System;
using Serializer = System.Xml.Serialization.XmlSerializer;
using System.Xml.Serialization;
using System.Windows.Forms;
using Dravarel.MGDS.ImportExport;

namespace Dravarel.MGDS.Import.SketchUp
{
	/// <summary>
	/// The XML type name keeps this class apart from its base Options type in serialized data.
	/// </summary>
	[XmlType(TypeName = "SketchUp.Options")]
	public class Options : Dravarel.MGDS.ImportExport.Options
	{
		private String m_RasterFileFolder;

		public String RasterFileFolder
		{
			get
			{
				return m_RasterFileFolder;
			}
			set
			{
				m_RasterFileFolder = value;
			}
		}

		/// <summary>
		/// Because of this initializer, the flag stays true when the XML leaves it out.
		/// </summary>
		private bool m_CreateAssemblies = true;
		public bool CreateAssemblies
		{
			get
			{
				return m_CreateAssemblies;
			}
			set
			{
				m_CreateAssemblies = value;
			}
		}

		public static Options Create(String xml)
		{
			return CreateImp<Options>(xml, ExtraTypesStatic);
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
