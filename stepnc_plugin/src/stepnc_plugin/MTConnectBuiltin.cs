/*
 * Implements the CNC plugin contract by reading an MTConnect XML document from ServerURL.
 * GetProgramPosition loads the document, rebuilds the "mt" namespace manager, caches the device
 * name on first use and parses the position and line. LoadCNC uses one such read as its connection
 * test. The feed, block and program getters query the last loaded document through that namespace
 * manager. They therefore return their defaults until a read has succeeded, and they reflect only
 * the most recent load.
 */
namespace stepnc_plugin
{
    using System;
    using System.Globalization;
    using System.Runtime.CompilerServices;
    using System.Timers;
    using System.Xml;

    public class MTConnectBuiltin : ICNCPlugin
    {
        public string ServerURL = string.Empty;

        public bool LoadCNC()
        {
            long block;
            double x, y, z;
            // A single successful position read is the only thing that marks the plugin as
            // connected.
            f_connected = GetProgramPosition(out block, out x, out y, out z);
            return f_connected;
        }

        public void UnloadCNC()
        {
            f_connected = false;
            // Clearing the name makes the next successful read fetch it again from DeviceStream.
            f_machinename = null;
        }

        public bool IsConnected()
        {
            return f_connected;
        }

        public string GetMachineDesc()
        {
            return f_machinename;
        }

        public bool GetProgramPosition(out long block, out double x, out double y, out double z)
        {
            block = 0L;
            x = y = z = 0.0;
            bool result;
            try
            {
                f_mtdoc.Load(ServerURL);
                var documentElement = f_mtdoc.DocumentElement;
                // The manager is rebuilt on every load because the "mt" prefix is bound to
                // whatever namespace the root element of the current response uses.
                nsmgr = new XmlNamespaceManager(f_mtdoc.NameTable);
                nsmgr.AddNamespace("mt", documentElement.NamespaceURI);
                if (f_machinename == null)
                {
                    var reportNode = documentElement.SelectSingleNode("//mt:DeviceStream", nsmgr);
                    // A missing DeviceStream node or name attribute throws here, and the whole
                    // read returns false.
                    f_machinename = reportNode.Attributes.GetNamedItem("name").InnerText;
                }
                var xmlNode = documentElement.SelectSingleNode("//mt:PathPosition", nsmgr);
                var innerText = xmlNode.InnerText;
                // The position text is split on single spaces, so "1.5 -2 30" gives x=1.5, y=-2,
                // z=30. Fewer than three parts, or a non-numeric part, resets all three to zero
                // without failing the read.
                var coords = innerText.Split(' ');
                try
                {
                    x = Convert.ToDouble(coords[0], CultureInfo.InvariantCulture);
                    y = Convert.ToDouble(coords[1], CultureInfo.InvariantCulture);
                    z = Convert.ToDouble(coords[2], CultureInfo.InvariantCulture);
                }
                catch (Exception)
                {
                    x = y = z = 0.0;
                }
                xmlNode = documentElement.SelectSingleNode("//mt:Line", nsmgr);
                var lineText = xmlNode.InnerText;
                try
                {
                    // Leading spaces and N characters are stripped, so " N120" gives 120.
                    // Unparsable text gives 0.
                    block = Convert.ToInt64(lineText.TrimStart(new[] { ' ', 'N' }));
                }
                catch (Exception)
                {
                    block = 0L;
                }
                // The result is still true when coordinates or the line number fell back to zero.
                // Only a failed load or a missing node makes it false.
                result = true;
            }
            catch (Exception)
            {
                result = false;
            }
            return result;
        }

        public UnitType GetProgramPositionUnit()
        {
            // Units are fixed at millimetres and are not read from the document.
            return UnitType.UnitMM;
        }

        public BlockNumberType GetProgramBlockType()
        {
            return BlockNumberType.NLabel;
        }

        public bool IsSTEPNCPosition()
        {
            return true;
        }

        public void SetCurrentProgram(string path)
        {
        }

        public double GetCommandedFeed()
        {
            try
            {
                // The commanded and actual feeds are told apart only by their dataItemId
                // attribute. A missing node or bad number gives 0.0.
                var xmlNode = f_mtdoc.DocumentElement.SelectSingleNode("//mt:PathFeedrate[@dataItemId='p1_Fcmd']",
                    nsmgr);
                var innerText = xmlNode.InnerText;
                return double.Parse(innerText, CultureInfo.InvariantCulture);
            }
            catch (Exception)
            {
                return 0.0;
            }
        }

        public double GetActualFeed()
        {
            try
            {
                var xmlNode = f_mtdoc.DocumentElement.SelectSingleNode("//mt:PathFeedrate[@dataItemId='p1_Fact']",
                    nsmgr);
                var innerText = xmlNode.InnerText;
                return double.Parse(innerText, CultureInfo.InvariantCulture);
            }
            catch (Exception)
            {
                return 0.0;
            }
        }

        public string GetBlockCode()
        {
            try
            {
                // This returns the block text from the last loaded document, or an empty string if
                // the node or the document is absent.
                var xmlNode = f_mtdoc.DocumentElement.SelectSingleNode("//mt:Block", nsmgr);
                return xmlNode.InnerText;
            }
            catch (Exception)
            {
                return string.Empty;
            }
        }

        public string GetProgName()
        {
            try
            {
                var xmlNode = f_mtdoc.DocumentElement.SelectSingleNode("//mt:Program", nsmgr);
                return xmlNode.InnerText;
            }
            catch (Exception)
            {
                return string.Empty;
            }
        }

        /// <summary>
        /// A single document instance is reused, and each Load replaces its content. The resolver
        /// is cleared so that external resources are not resolved.
        /// </summary>
        private readonly XmlDocument f_mtdoc = new XmlDocument { XmlResolver = null };

        private bool f_connected;

        private string f_machinename;

        private XmlNamespaceManager nsmgr = null;
    }
}
