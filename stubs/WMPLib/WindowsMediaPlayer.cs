// Stands in for WMPLib / AxWMPLib (the Windows Media Player control, a device): a plain stand-in.
// The player is a control that shows the file it is given; no sound is played here.
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace WMPLib
{
    public interface IWMPControls
    {
        void stop();
    }
}

namespace AxWMPLib
{
    public class AxWindowsMediaPlayer : Control, ISupportInitialize
    {
        private string url = "";

        public AxWindowsMediaPlayer()
        {
            Ctlcontrols = new PlayerControls(this);
            BackColor = Color.Black;
            ForeColor = Color.White;
        }

        /// <summary>The saved state of the player control, as the form designer keeps it.</summary>
        public AxHost.State OcxState { get; set; }

        public WMPLib.IWMPControls Ctlcontrols { get; private set; }

        public string URL
        {
            get { return url; }
            set
            {
                url = value ?? "";
                Text = url.Length == 0 ? "" : Path.GetFileName(url);
                Invalidate();
            }
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
        }

        private sealed class PlayerControls : WMPLib.IWMPControls
        {
            private readonly AxWindowsMediaPlayer player;

            public PlayerControls(AxWindowsMediaPlayer player)
            {
                this.player = player;
            }

            public void stop()
            {
                player.Invalidate();
            }
        }
    }
}
