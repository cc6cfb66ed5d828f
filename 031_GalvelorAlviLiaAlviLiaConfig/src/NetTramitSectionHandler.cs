/*
 * Two configuration section handlers that build the same NetTramitSectionData from the section's
 * XML node.
 */
using System.Configuration;
using System.Xml;

namespace Galvelor.AlviLia.AlviLiaConfig
{
	internal class NetTramitSectionHandler : IConfigurationSectionHandler
	{
		/// <summary>
		/// The parent and context are ignored, so Lector can call this with nulls for the
		/// ConfigApp.xml fallback.
		/// </summary>
		public object Create(object parent, object configContext,System.Xml.XmlNode section)
		{
			return new NetTramitSectionData(section);
		}
	}
	internal class RelacionsGTCSectionHandler : IConfigurationSectionHandler
	{
		public object Create(object parent, object configContext,System.Xml.XmlNode section)
		{
			return new NetTramitSectionData(section);
		}
	}
}
