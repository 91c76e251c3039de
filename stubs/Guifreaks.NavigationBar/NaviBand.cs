// Stands in for the Guifreaks NavigationBar library: a band of a NaviBar. Its controls sit in the
// ClientArea; its button at the foot of the bar makes it the active band and raises its Click.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace Guifreaks.NavigationBar
{
    public class NaviBand : Control
    {
        private Image largeImage;
        private Image smallImage;

        public NaviBand()
        {
            ClientArea = new NaviBandClientArea { Dock = DockStyle.Fill, Name = "ClientArea" };
            Controls.Add(ClientArea);
            Button = new NaviButton(this);
        }

        public NaviBandClientArea ClientArea { get; private set; }

        public NaviButton Button { get; private set; }

        public Image LargeImage
        {
            get { return largeImage; }
            set { largeImage = value; Button.Invalidate(); }
        }

        public Image SmallImage
        {
            get { return smallImage; }
            set { smallImage = value; Button.Invalidate(); }
        }

        /// <summary>Whether the band takes part in its bar: what its Visible was last set to.</summary>
        internal bool ShownInBar { get; private set; } = true;

        protected override void SetVisibleCore(bool value)
        {
            ShownInBar = value;
            base.SetVisibleCore(value);
            (Parent as NaviBar)?.BandShownChanged(this);
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            Button.Invalidate();
            Parent?.Invalidate();
        }

        internal void RaiseClick()
        {
            OnClick(EventArgs.Empty);
        }
    }

    public class NaviBandClientArea : Panel
    {
    }
}
