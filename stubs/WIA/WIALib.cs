// Stands in for WIALib (Windows Image Acquisition, the scanner service, a device): a plain stand-in.
// No scanner service runs here, so creating a WiaClass fails as it does on a machine without WIA,
// and the caller reports that the scanner is not connected.
using System.Collections;
using System.Collections.Generic;
using System.Runtime.InteropServices;

namespace WIALib
{
    public enum WiaFlag
    {
        SingleImage = 2
    }

    public enum WiaIntent
    {
        ImageTypeColor = 1
    }

    public class WiaClass
    {
        public WiaClass()
        {
            throw new COMException("The Windows Image Acquisition service is not available.");
        }

        public CollectionClass Devices { get; private set; }

        public ItemClass Create()
        {
            return null;
        }
    }

    public class CollectionClass : IEnumerable
    {
        private readonly List<object> items = new List<object>();

        public int Count
        {
            get { return items.Count; }
        }

        public IEnumerator GetEnumerator()
        {
            return items.GetEnumerator();
        }
    }

    public class ItemClass
    {
        public CollectionClass GetItemsFromUI(WiaFlag flags, WiaIntent intent)
        {
            return null;
        }

        public void Transfer(string filename, bool asyncTransfer)
        {
        }
    }
}
