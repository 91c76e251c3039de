/*
 * Exercises a GroupPaneBar holding one pane whose content is a 100-pixel panel. The constructor
 * creates, adds and collapses that pane, so each test starts from a collapsed pane. One test
 * expands and collapses it while a Changing listener can cancel the change and a Changed listener
 * records each completed one. The other test ticks the pane and expects it to open.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using BarTender;
using Xunit;

namespace Calritro.Tests
{
    /// <summary>
    /// Collapsible panes of a GroupPaneBar, set up the way the repair order screen does.
    /// </summary>
    public class BarTenderTests
    {
        private readonly GroupPaneBar mBar = new GroupPaneBar();
        private readonly GroupPane mPane;

        public BarTenderTests()
        {
            mPane = mBar.CreateGroupPane( new Panel { Height = 100 }, "Receive item from customer", null );
            mBar.Add( mPane );
            mBar.CollapseAll();
        }

        [Fact]
        public void PaneExpandsAndCollapsesUnlessAListenerCancels()
        {
            List<string> seen = new List<string>();
            bool veto = false;
            mBar.GroupPaneExpandedChanging += ( sender, e ) => { e.Cancel = veto; };
            mBar.GroupPaneExpandedChanged += ( sender, e ) => seen.Add( e.GroupPane.Text + ":" + e.GroupPane.Expanded );
            int collapsedHeight = mPane.Height;

            mPane.Expanded = true;
            Assert.Equal( collapsedHeight + 100, mPane.Height );

            // With the veto on, the Changing listener cancels the collapse. The pane stays
            // expanded and the Changed listener records nothing, so seen ends with only the expand
            // and the final collapse.
            veto = true;
            mPane.Expanded = false;
            Assert.True( mPane.Expanded );

            veto = false;
            mBar.CollapseAll();
            Assert.False( mPane.Expanded );
            Assert.Equal( collapsedHeight, mPane.Height );
            Assert.Equal( new[] { "Receive item from customer:True", "Receive item from customer:False" }, seen );
        }

        [Fact]
        public void TickingAPaneOpensItAndRaisesCheckedChanged()
        {
            int changes = 0;
            mPane.CheckedChanged += ( sender, e ) => changes++;

            mPane.Checked = true;

            Assert.True( mPane.Expanded );
            Assert.Equal( 1, changes );
        }
    }
}
