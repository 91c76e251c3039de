using System;
using System.Windows.Forms;

namespace BarTender
{
    /// <summary>
    /// Signature for pane events that listeners can only observe, not veto.
    /// </summary>
    public delegate void GroupPaneEventHandler( object sender, GroupPaneEventArgs eventArgs );
    /// <summary>
    /// Signature for pane events a listener can cancel through its event arguments.
    /// </summary>
    public delegate void GroupPaneCancelEventHandler( object sender, GroupPaneCancelEventArgs eventArgs );

    /// <summary>
    /// Names the pane an event is about.
    /// </summary>
    public class GroupPaneEventArgs : EventArgs
    {
        public GroupPaneEventArgs( GroupPane groupPane )
        {
            GroupPane = groupPane;
        }

        public GroupPane GroupPane { get; private set; }
    }

    /// <summary>
    /// Setting Cancel to true stops the change the event announces.
    /// </summary>
    public class GroupPaneCancelEventArgs : GroupPaneEventArgs
    {
        public GroupPaneCancelEventArgs( GroupPane groupPane ) : base( groupPane )
        {
        }

        public bool Cancel { get; set; }
    }
}
