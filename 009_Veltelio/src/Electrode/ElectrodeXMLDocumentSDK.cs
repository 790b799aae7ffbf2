using System;
using System.IO;
using System.Text;
using System.Xml;
using System.Drawing;
using System.Globalization;

namespace Veltelio.Electrode
{
	public class ElectrodeXMLDocument
	{
		// Text to double function supporting decimal conversion between systems
		public static double parse_double(string value)
		{
			try
			{
				// Commas become dots so that "1,5" and "1.5" both read as 1.5 whatever the current
				// culture. A value with thousands separators such as "1,234.5" then fails and
				// gives NaN.
				value = value.Replace(',', '.');
				NumberFormatInfo num_info = NumberFormatInfo.InvariantInfo;
				// Null input also lands in the catch, since Replace on null throws, so every
				// failure yields NaN rather than an exception.
				double double_value = double.Parse(value, num_info);
				return double_value;
			}
			catch (Exception)
			{
				// Value invalid, return NaN
				return double.NaN;
			}
		}

		private XmlDocument m_doc;

      /// <summary>
		/// Electrode Point class, implements x, y, z position info for electrode blank type within Electrode file
		/// </summary>
		public class PointInfo
		{
			private XmlElement m_node;

			internal PointInfo(XmlElement originNode)
			{
				m_node = originNode;
			}
			public double x
			{
				get
				{
					string value = m_node.SelectSingleNode("x").InnerText;
					return parse_double(value);
				}
			}
			public double y
			{
				get
				{
					string value = m_node.SelectSingleNode("y").InnerText;
					return parse_double(value);
				}
			}
			public double z
			{
				get
				{
					string value = m_node.SelectSingleNode("z").InnerText;
					return parse_double(value);
				}
			}
		}

		/// <summary>
		/// Electrode UndersizeInfo class, implements undersize information specified in Electrode file when undersize details have been saved.
		/// </summary>
		public class UndersizeInfo
		{
			protected XmlElement m_node;

			internal UndersizeInfo(XmlElement undersizeNode)
			{
				m_node = undersizeNode;
			}

			private double getValue(string type)
			{
				string value = m_node.SelectSingleNode(string.Format("undersize[@type='{0}']", type)).InnerText;
				// An empty element means no undersize was saved and gives NaN; a missing element
				// throws instead.
				if (value == "")
					return double.NaN;
				else
					return parse_double(value);
			}

			private int getCount(string type)
			{
				XmlNode number = m_node.SelectSingleNode(string.Format("undersize[@type='{0}']/@number", type));
				string value = number == null ? "" : number.Value;
				if (value == "")
					return int.MinValue;
				else
					return int.Parse(value);
			}

			public double rough
			{
				get
				{
					return getValue("rough");
				}
			}

			public double semi
			{
				get
				{
					return getValue("semi");
				}
			}

			public double finish
			{
				get
				{
					return getValue("finish");
				}
			}

			public virtual int n_rough
			{
				get
				{
					return getCount("rough");
				}
			}

			public virtual int n_semi
			{
				get
				{
					return getCount("semi");
				}
			}

			public virtual int n_finish
			{
				get
				{
					return getCount("finish");
				}
			}

         public static implicit operator Veltelio.Electrode.Undersizes(UndersizeInfo info)
         {
            if (info == null)
               return null;

            Veltelio.Electrode.Undersizes undersizes = new Veltelio.Electrode.Undersizes();

            // A stage is copied only when its count is positive, so stages with a zero, empty or
            // missing count keep the default of Undersizes.
            if (info.n_rough > 0)
               undersizes.Rough = info.rough;

            if (info.n_semi > 0)
               undersizes.Semi = info.semi;

            if (info.n_finish > 0)
               undersizes.Finish = info.finish;

            return undersizes;
         }
		}

		/// <summary>
		/// Electrode MultiFamilyUndersizeInfo class, implements undersize information specified in Electrode file where multiple family member undersize details have been saved.
		/// </summary>
		public class MultiFamilyUndersizeInfo : UndersizeInfo
		{
			private bool m_read_counts;
			private int m_num_rough;
			private int m_num_semi;
			private int m_num_finish;

			internal MultiFamilyUndersizeInfo(XmlElement undersizeNode) : base(undersizeNode) { }

			private void read_counts()
			{
				XmlElement elec_node = m_node.OwnerDocument.DocumentElement;
				// Counts every burn element anywhere in the document, not only those under this
				// undersize node.
				XmlNodeList burns_list = elec_node.GetElementsByTagName("burn");
				for (int i = 0; i < burns_list.Count; ++i)
				{
					XmlElement burn = (XmlElement)burns_list.Item(i);
					string value = burn.GetAttribute("family_member");
					if (value == "rougher")
						m_num_rough++;
					else if (value == "semi-finisher")
						m_num_semi++;
					else if (value == "finisher")
						m_num_finish++;
				}
				// Counts are read once; a later change to the document is not reflected.
				m_read_counts = true;
			}

			public override int n_rough
			{
				get
				{
					if (!m_read_counts)
						read_counts();
					return m_num_rough;
				}
			}

			public override int n_semi
			{
				get
				{
					if (!m_read_counts)
						read_counts();
					return m_num_semi;
				}
			}

			public override int n_finish
			{
				get
				{
					if (!m_read_counts)
						read_counts();
					return m_num_finish;
				}
			}
		}

		/// <summary>
		/// Electrode Blank class, implements blank information specified in Electrode file.
		/// </summary>
		public class BlankInfo
		{
			private XmlElement m_node;

			internal BlankInfo(XmlElement parentNode)
			{
				m_node = parentNode;
			}
			public string name
			{
				get
				{
					return m_node.SelectSingleNode("blank").InnerText;
				}
			}

			public string material
			{
				get
				{
					return m_node.SelectSingleNode("material").InnerText;
				}
			}

			private double getValue(string type)
			{
				XmlNode value = m_node.SelectSingleNode(type);
				// A missing dimension gives NaN, so a blank may define diameter alone or length
				// and width alone.
				if (value == null)
					return double.NaN;
				string text = value.InnerText;
				return parse_double(text);
			}

			/// <summary>
			/// Blank height as defined within the Electrode file.
			/// </summary>
			public double height
			{
				get
				{
					return getValue("height");
				}
			}

			/// <summary>
			/// Blank length as defined within the Electrode file.
			/// </summary>
			public double length
			{
				get
				{
					return getValue("length");
				}
			}

			/// <summary>
			/// Blank width as defined within the Electrode file.
			/// </summary>
			public double width
			{
				get
				{
					return getValue("width");
				}
			}

			/// <summary>
			/// Blank diameter as defined within the Electrode file.
			/// </summary>
			public double diameter
			{
				get
				{
					return getValue("diameter");
				}
			}
		}

		/// <summary>
		/// Electrode Burn class, implements burn information specified in Electrode file.
		/// </summary>
		public class BurnInfo
		{
			private XmlElement m_node;

			internal BurnInfo(XmlElement parentNode)
			{
				m_node = parentNode;
			}

			private double getValue(string type)
			{
				string value = m_node.SelectSingleNode(type).InnerText;
				return parse_double(value);
			}

			public bool is_multi_impression
			{
				get
				{
					string value = m_node.GetAttribute("burn_region");
					// True whenever the attribute is present and non-empty, whatever its value.
					return value != "";
				}
			}

			public bool is_multi_family
			{
				get
				{
					string value = m_node.GetAttribute("family_member");
					return value != "";
				}
			}

			/// <summary>
			/// Burn depth (or height) as defined within the Electrode file.
			/// </summary>
			public double depth
			{
				get
				{
					return getValue("depth");
				}
			}

			/// <summary>
			/// Burn area as defined within the Electrode file.
			/// </summary>
			public double area
			{
				get
				{
					return getValue("area");
				}
			}

			public double clearance
			{
				get
				{
					return getValue("clearance");
				}
			}

			public AngleInfo angles
			{
				get
				{
					XmlNode node = m_node.SelectSingleNode("angles");
					return new AngleInfo((XmlElement)node);
				}
			}
		}

		/// <summary>
		/// Electrode Angle class, implements angle information specified within the Electrode file.
		/// </summary>
		public class AngleInfo
		{
			private XmlElement m_node;

			internal AngleInfo(XmlElement parentNode)
			{
				m_node = parentNode;
			}

			private double getValue(string type)
			{
				string value = m_node.SelectSingleNode(type).InnerText;
				return parse_double(value);
			}

			/// <summary>
			/// A Angle as defined within the Electrode file.
			/// </summary>
			public double a
			{
				get
				{
					return getValue("a");
				}
			}

			/// <summary>
			/// B Angle as defined within the Electrode file.
			/// </summary>
			public double b
			{
				get
				{
					return getValue("b");
				}
			}

			/// <summary>
			/// C Angle as defined within the Electrode file.
			/// </summary>
			public double c
			{
				get
				{
					return getValue("c");
				}
			}
		}

		/// <summary>
		/// Electrode Burn Regions class, provides access to individual burn regions and
		/// a count of those regions.
		/// </summary>
		public class BurnRegions
		{
			private XmlElement m_node;
			private XmlNodeList m_list;

			internal BurnRegions(XmlElement parentNode)
			{
				m_node = parentNode;
			}

			private XmlNodeList list
			{
				get
				{
					if (m_list == null)
					{
						if (m_node != null)
						{
							m_list = m_node.GetElementsByTagName("burn_region");
						}
					}
					return m_list;
				}
			}

			/// <summary>
			/// Number of burn regions.
			/// </summary>
			public int size
			{
				get
				{
					// With no burn_regions element the size is 0, but region() then fails because
					// the list is null.
					if (m_node == null)
						return 0;
					return list.Count;
				}
			}

			/// <summary>
			/// Retrieve specified burn region
			/// </summary>
			/// <param name="index">Index of required region in range 0 - (size -1)</param>
			/// <returns></returns>
			public BurnRegion region(int index)
			{
				// Item returns null outside 0 to size-1, giving a region over a null node that
				// fails on first use.
				XmlNode regionNode = list.Item(index);
				return new BurnRegion((XmlElement)regionNode);
			}
		}

		/// <summary>
		/// Electrode BurnRegion class allows access to individual burn regions and
		/// feature info for that burn region.
		/// </summary>
		public class BurnRegion
		{
			private XmlElement m_node;
			private XmlNodeList m_list;

			internal BurnRegion(XmlElement parentNode)
			{
				m_node = parentNode;
			}

			private XmlNodeList list
			{
				get
				{
					if (m_list == null)
					{
						if (m_node != null)
						{
							m_list = m_node.GetElementsByTagName("face");
						}
					}
					return m_list;
				}
			}

			/// <summary>
			/// Identifier for a burn region.
			/// </summary>
			public string id
			{
				get
				{
					return m_node.GetAttribute("id");
				}
			}

			/// <summary>
			/// Number of faces for a specified burn region.
			/// </summary>
			public int faces
			{
				get
				{
					return list.Count;
				}
			}

			/// <summary>
			/// Retrieve specified face on a burn region.
			/// </summary>
			/// <param name="index">Index of required face in range 0 - (faces -1)</param>
			/// <returns></returns>
			public RegionFace face(int index)
			{
				XmlNode faceNode = list.Item(index);
				return new RegionFace((XmlElement)faceNode);
			}

			public UndersizeInfo undersizes
			{
				get
				{
					string id = this.id;
					// Throws if the document has no copies element. Only the first copy whose burn
					// names this region is used, and one without undersizes gives null even if a
					// later copy matches.
					XmlNode copies = m_node.OwnerDocument.DocumentElement.SelectSingleNode("copies");
					XmlNodeList childNodes = copies.ChildNodes;
					for (int i = 0; i < childNodes.Count; ++i)
					{
						XmlNode copy = childNodes[i];
						// Text nodes also exist as nodes so check for node type.
						if (copy.NodeType == XmlNodeType.Element)
						{
							if (copy.Name == "copy")
							{
								XmlElement copyElem = (XmlElement)copy;
								XmlElement burn = (XmlElement)copyElem.SelectSingleNode("burn");
								if (burn != null)
								{
									string bid = burn.GetAttribute("burn_region");
									if (bid == id)
									{
										XmlNode undersizes = copyElem.SelectSingleNode("undersizes");
										if (undersizes != null)
										{
											// If undersize element missing then there is no information so return null.
											return new UndersizeInfo((XmlElement)undersizes);
										}
										else
											return null;
									}
								}
							}
						}
					}
					return null;
				}
			}
		}

		/// <summary>
		/// Electrode RegionFace class allows access to data for individual region faces
		/// of a burn region.
		/// </summary>
		public class RegionFace
		{
			private XmlElement m_node;

			internal RegionFace(XmlElement parentNode)
			{
				m_node = parentNode;
			}

			public PointInfo point
			{
				get
				{
					XmlNode origin = m_node.SelectSingleNode("point");
					return new PointInfo((XmlElement)origin);
				}
			}
		}

		/// <summary>
		/// Electrode ColourInfo class allows access to colour information specified within
		/// an electrode file.
		/// </summary>
		public class ColourInfo
		{
			protected XmlElement m_node;
			private bool m_material;

			internal ColourInfo(XmlElement parentNode, bool material)
			{
				m_node = parentNode;
				m_material = material;
			}

			private Color getValue(string type)
			{
				try
				{
					// Any failure here, such as a missing region element or unparsable colour
					// text, falls through to Color.Empty.
					XmlElement region = (XmlElement)m_node.SelectSingleNode(string.Format("region[@type='{0}']", type));

					string colour = null;

					if (m_material)
						colour = region.GetAttribute("material_colour");
					else
						colour = region.InnerText;

					// Accepts HTML colour forms such as "#FF0000" or known colour names.
					return System.Drawing.ColorTranslator.FromHtml(colour);
				}
				catch (Exception)
				{
					// Color invalid, return Empty
					return System.Drawing.Color.Empty;
				}
			}

			/// <summary>
			/// Colour value of colour for burn region of an electrode as defined within the Electrode file.
			/// </summary>
			public Color burn_region
			{
				get
				{
					return getValue("burn_region");
				}
			}

			/// <summary>
			/// Colour value of colour for Extension region of an electrode as defined within the Electrode file.
			/// </summary>
			public Color extension
			{
				get
				{
					return getValue("extension");
				}
			}

			/// <summary>
			/// Colour value of colour for clearance region of an electrode as defined within the Electrode file.
			/// </summary>
			public Color clearance
			{
				get
				{
					return getValue("clearance");
				}
			}

			/// <summary>
			/// Colour value of colour for Base region of an electrode as defined within the Electrode file.
			/// </summary>
			public Color Base
			{
				get
				{
					return getValue("base");
				}
			}
		}

		/// <summary>
		/// Electrode class allows access to main root colour properties specified within an electrode file
		/// allowing access to colour values for specific burn, base, extension and clearance zones plus
		/// material colours for those shapes.
		/// </summary>
		public class RootColourInfo : ColourInfo
		{

			internal RootColourInfo(XmlElement parentNode) : base(parentNode, false) { }

			public ColourInfo material
			{
				get
				{
					// Reads the material_colour attribute of the same region elements instead of
					// their text.
					return new ColourInfo(m_node, true);
				}
			}
		}

		public ElectrodeXMLDocument(Stream stream)
		{
			m_doc = new XmlDocument();
			// No resolver is set, so external DTDs and entities referenced by the file are not
			// fetched while loading.
			m_doc.XmlResolver = null;
			m_doc.Load(stream);
		}

		public string name
		{
			get
			{
				return m_doc.SelectSingleNode("/Electrode/name").InnerText;
			}
		}

		public string units
		{
			get
			{
				string txt = m_doc.SelectSingleNode("/Electrode/units").InnerText;
				return txt;
			}
		}

		public double baseheight
		{
			get
			{
				XmlNode baseHeightElement = m_doc.SelectSingleNode("/Electrode/baseheight");
				string value = baseHeightElement.InnerText;
				double v = parse_double(value);
				return v;
			}
		}

		public PointInfo origin
		{
			get
			{
				XmlNode originNode = m_doc.SelectSingleNode("/Electrode/origin");
				return new PointInfo((XmlElement)originNode);
			}
		}

		public UndersizeInfo undersizes
		{
			get
			{
				XmlNode undersizes = m_doc.SelectSingleNode("/Electrode/undersizes");
				// Chooses the undersize reader from the burn element's family_member attribute;
				// the multi-family reader counts burns instead of reading the number attributes.
				if (burn.is_multi_family)
					return new MultiFamilyUndersizeInfo((XmlElement)undersizes);
				else
					return new UndersizeInfo((XmlElement)undersizes);
			}
		}

		public BlankInfo blank
		{
			get
			{
				return new BlankInfo(m_doc.DocumentElement);
			}
		}

		public BurnInfo burn
		{
			get
			{
				XmlNode n = m_doc.SelectSingleNode("/Electrode/burn");
				return new BurnInfo((XmlElement)n);
			}
		}

		public BurnRegions burn_regions
		{
			get
			{
				XmlNode burnRegions = m_doc.SelectSingleNode("/Electrode/burn_regions");
				return new BurnRegions((XmlElement)burnRegions);
			}
		}

		public RootColourInfo colours
		{
			get
			{
				XmlNode colours = m_doc.SelectSingleNode("/Electrode/colours");
				return new RootColourInfo((XmlElement)colours);
			}
		}

		public string orbit
		{
			get
			{
				XmlNode n = m_doc.SelectSingleNode("/Electrode/orbit");
				if (n == null)
					return null;
				// An orbit element without a type attribute gives an empty string, while a missing
				// orbit element gives null.
				return ((XmlElement)n).GetAttribute("type");
			}
		}
	}

	public class TrodeFile
	{
		private string m_filepath;
		private Ionic.Zip.ZipFile m_zip;
		private string m_version_string;
		private System.Collections.Generic.List<string> m_contents;
		private int m_max_supported_version = 1;

		public TrodeFile(string filepath)
		{
			m_filepath = filepath;

			if (!File.Exists(filepath))
				throw new FileNotFoundException(filepath);

			// Entry names are decoded with the system default code page, so electrode names listed
			// in contents.txt must match under that encoding.
			Encoding e = Encoding.Default;
			m_zip = new Ionic.Zip.ZipFile(filepath, e);
			try
			{
				validate();
			}
			catch
			{
				// A file that fails validation is released, as no TrodeFile is returned to read it.
				m_zip.Dispose();
				throw;
			}
		}

		private void validate()
		{
			if (!m_zip.ContainsEntry("version.txt"))
				throw new InvalidTrodeFileException("version.txt not found.");

			if (!m_zip.ContainsEntry("contents.txt"))
				throw new InvalidTrodeFileException("contents.txt not found.");

			// Only the part before the first dot is compared, so "1.7" is accepted and "2.0" is
			// rejected while the maximum is 1. A non-numeric version throws a FormatException from
			// int.Parse.
			int major_version = this.major_version();
			if (major_version > m_max_supported_version)
			{
				string message = string.Format("Unsupported Trode file version: {0}. Max supported version: {1}", major_version, m_max_supported_version);
				throw new UnsupportedTrodeFileException(message);
			}

			// Every listed electrode must have both "<name>/<name>.dgk" and "<name>/<name>.xml";
			// for "E1" these are "E1/E1.dgk" and "E1/E1.xml".
			foreach (string electrode in electrodes())
			{
				string electrode_dgk = string.Format("{0}/{0}.dgk", electrode);
				string electrode_xml = string.Format("{0}/{0}.xml", electrode);

				if (!m_zip.ContainsEntry(electrode_dgk))
					throw new MissingTrodeFileEntryException(electrode_dgk);

				if (!m_zip.ContainsEntry(electrode_xml))
					throw new MissingTrodeFileEntryException(electrode_xml);
			}
		}

		public string version()
		{
			if (m_version_string == null)
				m_version_string = read("version.txt");
			return m_version_string;
		}

		public int major_version()
		{
			string v = version();
			int dot = v.IndexOf('.');
			if (dot != -1)
				v = v.Substring(0, dot);
			int i = int.Parse(v);
			return i;
		}

		public System.Collections.Generic.List<string> electrodes()
		{
			if (m_contents == null)
			{
				string contents = read("contents.txt");
				// Splits on line feeds and trims each piece, so CRLF line endings and blank or
				// trailing lines yield no empty names.
				string[] names = contents.Split('\n');
				m_contents = new System.Collections.Generic.List<string>(names.Length);
				foreach (string item in names)
				{
					string name = item.Trim();
					if (name != "")
						m_contents.Add(name);
				}
			}
			return m_contents;
		}

		public int Count
		{
			get
			{
				return electrodes().Count;
			}
		}

		/// <summary>
		/// Returns null for an unknown name, whereas the string indexer throws for the same case.
		/// </summary>
		public TrodeFileElectrode GetElectrode(string name)
		{
			if (!electrodes().Contains(name))
				return null;
			return new TrodeFileElectrode(this, name);
		}

		public TrodeFileElectrode this[string name]
		{
			get
			{
				if (!electrodes().Contains(name))
					throw new IndexOutOfRangeException(string.Format("No such electrode {0} in archive", name));
				return new TrodeFileElectrode(this, name);
			}
		}

		public TrodeFileElectrode this[int index]
		{
			get
			{
				// An index outside 0 to Count-1 throws from the list, before any electrode object
				// is built.
				string name = electrodes()[index];
				return new TrodeFileElectrode(this, name);
			}
		}

		/// <summary>
		/// The EDM script stored in the archive under this name, or null when there is none.
		/// </summary>
		public Stream EDMScript(string name)
		{
			if (!m_zip.ContainsEntry(name))
				return null;
			return open(name);
		}

		private Stream open(string zip_entry)
		{
			Ionic.Zip.ZipEntry e = m_zip[zip_entry];
			if (e == null)
				throw new MissingTrodeFileEntryException(zip_entry);
			// Sizes the buffer from the entry's uncompressed size; an entry over int.MaxValue
			// bytes overflows this cast.
			int length = (int)e.UncompressedSize;
			MemoryStream stream = new MemoryStream(length);
			e.Extract(stream);
			// Rewinds to the start so callers read from the first byte, since Extract leaves the
			// position at the end.
			stream.Seek(0, SeekOrigin.Begin);

			return stream;
		}

		private string read(string zip_entry)
		{
			Ionic.Zip.ZipEntry e = m_zip[zip_entry];
			int length = (int)e.UncompressedSize;
			Stream stream = open(zip_entry);
			byte[] copyto = new byte[length];
			// A single Read must return the whole entry; any shortfall is reported as an invalid
			// file rather than giving back partial text.
			int bytesread = stream.Read(copyto, 0, length);
			if (bytesread != length)
				throw new InvalidTrodeFileException("Error reading " + zip_entry);
			stream.Close();

			// Decoded with the machine's default code page, the same encoding the archive is
			// opened with, so text depends on the system's regional settings.
			return Encoding.Default.GetString(copyto);
		}

		public class TrodeFileElectrode
		{
			private TrodeFile m_trodefile;
			private string m_electrode;

			internal TrodeFileElectrode(TrodeFile trodefile, string electrode)
			{
				m_trodefile = trodefile;
				m_electrode = electrode;
			}

			/// <summary>
			/// Each call extracts and parses the XML again; the returned document holds no link to
			/// the archive.
			/// </summary>
			public ElectrodeXMLDocument xmlInfo()
			{
				Stream base_stream = m_trodefile.open(string.Format("{0}/{0}.xml", m_electrode));
				return new ElectrodeXMLDocument(base_stream);
			}
		}
	}
}
