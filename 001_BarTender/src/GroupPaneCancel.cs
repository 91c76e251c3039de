using Animations;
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
}
