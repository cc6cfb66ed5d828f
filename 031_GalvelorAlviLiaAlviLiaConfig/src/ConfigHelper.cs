/*
 * Copies an XML attribute's value into the ref string, or an empty string when the attribute is
 * absent.
 */
using System.Xml;

namespace Galvelor.AlviLia.AlviLiaConfig
{
	internal class ConfigHelper
	{
		private ConfigHelper()
		{
		}

		#region PUBLIC_SHARED_METHODS

		public static void GetStringValue(XmlNode node, string attribute, ref string val) 
		{
			try 
			{
				if (node.Attributes[attribute] != null) 
				{
					val = node.Attributes[attribute].Value;
				}
				else 
				{
					val = string.Empty;
				}
			} 
			catch 
			{
				val = string.Empty;
			}
		}
		#endregion
	}
}
