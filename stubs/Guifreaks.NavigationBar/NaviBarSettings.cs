// Stands in for the Guifreaks NavigationBar library: the bar's saved layout, read from XML such as
// <settings><band name='Search' order='1' visible='true' /><visibleButtons>10</visibleButtons>
// <collapsed>false</collapsed></settings>, and the serializer generated for it.
using System.Collections.Generic;
using System.Xml.Serialization;
using Guifreaks.NavigationBar;

namespace Guifreaks.NavigationBar
{
    [XmlRoot("settings")]
    public class NaviBarSettings
    {
        [XmlElement("band")]
        public List<NaviBandSetting> Bands { get; set; } = new List<NaviBandSetting>();

        [XmlElement("visibleButtons")]
        public int VisibleButtons { get; set; }

        [XmlElement("collapsed")]
        public bool Collapsed { get; set; }
    }

    public class NaviBandSetting
    {
        [XmlAttribute("name")]
        public string Name { get; set; }

        [XmlAttribute("order")]
        public int Order { get; set; }

        [XmlAttribute("visible")]
        public bool Visible { get; set; } = true;
    }
}

namespace Microsoft.Xml.Serialization.GeneratedAssembly
{
    public sealed class NaviBarSettingsSerializer : XmlSerializer
    {
        public NaviBarSettingsSerializer() : base(typeof(NaviBarSettings))
        {
        }
    }
}
