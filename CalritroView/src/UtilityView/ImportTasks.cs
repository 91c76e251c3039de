/*
 * A mutable row for an import task list that pairs an int ID and a task name with a System.Drawing
 * Image; the class neither creates nor disposes the image.
 */
using System.Drawing;

namespace Calritro.View.UtilityView
{
    public class ImportTasks
    {
        int _ID;

        public int ID
        {
            get { return _ID; }
            set { _ID = value; }
        }
        Image _Image;

        public Image Image
        {
            get { return _Image; }
            set { _Image = value; }
        }
        string _TaskName;

        public string TaskName
        {
            get { return _TaskName; }
            set { _TaskName = value; }
        }
    }
}
