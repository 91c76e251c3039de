using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace BarTender
{
    /// <summary>
    /// A column of collapsible panes, each with a captioned, ticked header over one control.
    /// Expanding or collapsing a pane is announced before (cancellable, the pane's Expanded still
    /// holding the old state) and after the change.
    /// </summary>
    public class GroupPaneBar : Panel, ISupportInitialize
    {
        private List<GroupPane> mPanes = new List<GroupPane>();

        public event GroupPaneCancelEventHandler GroupPaneExpandedChanging;
        public event GroupPaneEventHandler GroupPaneExpandedChanged;

        public Color BorderColor { get; set; } = Color.Transparent;
        public Color ButtonArrowColor { get; set; } = Color.Black;
        public Color ButtonHighlightColor { get; set; } = Color.DodgerBlue;
        public Color HeaderColor1 { get; set; } = Color.White;
        public Color HeaderColor2 { get; set; } = Color.LightSteelBlue;
        public int MinimumExpandedHeight { get; set; }

        /// <summary>
        /// Makes a collapsed pane that holds the control under the caption; Add shows it in the bar.
        /// </summary>
        public GroupPane CreateGroupPane( Control control, string caption, Image image )
        {
            return new GroupPane( this, control, caption, image );
        }

        /// <summary>
        /// Stacks the pane under those added before it.
        /// </summary>
        public void Add( GroupPane groupPane )
        {
            mPanes.Add( groupPane );
            groupPane.Dock = DockStyle.Top;
            Controls.Add( groupPane );
            groupPane.BringToFront();
        }

        public void CollapseAll()
        {
            foreach ( GroupPane groupPane in mPanes ) groupPane.Expanded = false;
        }

        /// <summary>
        /// Returns false when a listener cancelled the change.
        /// </summary>
        internal bool OnExpandedChanging( GroupPane groupPane )
        {
            GroupPaneCancelEventArgs eventArgs = new GroupPaneCancelEventArgs( groupPane );
            if ( GroupPaneExpandedChanging != null ) GroupPaneExpandedChanging( this, eventArgs );
            return !eventArgs.Cancel;
        }

        internal void OnExpandedChanged( GroupPane groupPane )
        {
            if ( GroupPaneExpandedChanged != null ) GroupPaneExpandedChanged( this, new GroupPaneEventArgs( groupPane ) );
        }

        void ISupportInitialize.BeginInit()
        {
            SuspendLayout();
        }

        void ISupportInitialize.EndInit()
        {
            ResumeLayout();
        }
    }

    /// <summary>
    /// One pane of a GroupPaneBar: a header with an optional image, a check box showing Text and
    /// an arrow button, over the control it holds. A click on the header outside the check box
    /// expands or collapses it; ticking the check box expands it.
    /// </summary>
    public class GroupPane : Panel
    {
        private const int HeaderHeight = 24;
        private GroupPaneBar mBar;
        private Control mControl;
        private Image mImage;
        private CheckBox mCheckBox = new CheckBox();
        private bool mExpanded = true;
        private bool mButtonHot;

        public event EventHandler CheckedChanged;

        internal GroupPane( GroupPaneBar bar, Control control, string caption, Image image )
        {
            mBar = bar;
            mControl = control;
            mImage = image;
            DoubleBuffered = true;
            Padding = new Padding( 0, HeaderHeight, 0, 0 );
            mCheckBox.AutoSize = true;
            mCheckBox.BackColor = Color.Transparent;
            mCheckBox.Location = new Point( image == null ? 4 : 24, 4 );
            mCheckBox.Text = caption;
            mCheckBox.CheckedChanged += CheckBox_CheckedChanged;
            control.Dock = DockStyle.Top;
            Controls.Add( control );
            Controls.Add( mCheckBox );
            Height = ExpandedHeight;
        }

        public bool Checked
        {
            get { return mCheckBox.Checked; }
            set { mCheckBox.Checked = value; }
        }

        public override string Text
        {
            get { return mCheckBox.Text; }
            set { mCheckBox.Text = value; }
        }

        /// <summary>
        /// Setting it asks the bar's listeners first; a cancelled change leaves the pane as it was.
        /// </summary>
        public bool Expanded
        {
            get { return mExpanded; }
            set
            {
                if ( value == mExpanded || !mBar.OnExpandedChanging( this ) ) return;
                mExpanded = value;
                mControl.Visible = value;
                Height = value ? ExpandedHeight : HeaderHeight;
                Invalidate();
                mBar.OnExpandedChanged( this );
            }
        }

        private int ExpandedHeight
        {
            get { return Math.Max( mBar.MinimumExpandedHeight, HeaderHeight + mControl.Height ); }
        }

        private Rectangle ButtonBounds
        {
            get { return new Rectangle( Width - HeaderHeight, 0, HeaderHeight, HeaderHeight ); }
        }

        private void CheckBox_CheckedChanged( object sender, EventArgs e )
        {
            if ( mCheckBox.Checked ) Expanded = true;
            if ( CheckedChanged != null ) CheckedChanged( this, e );
        }

        protected override void OnMouseClick( MouseEventArgs e )
        {
            base.OnMouseClick( e );
            if ( e.Y < HeaderHeight ) Expanded = !mExpanded;
        }

        protected override void OnMouseMove( MouseEventArgs e )
        {
            base.OnMouseMove( e );
            if ( mButtonHot != ButtonBounds.Contains( e.Location ) )
            {
                mButtonHot = !mButtonHot;
                Invalidate( ButtonBounds );
            }
        }

        protected override void OnMouseLeave( EventArgs e )
        {
            base.OnMouseLeave( e );
            mButtonHot = false;
            Invalidate( ButtonBounds );
        }

        protected override void OnPaint( PaintEventArgs e )
        {
            base.OnPaint( e );
            Rectangle header = new Rectangle( 0, 0, Width, HeaderHeight );
            using ( LinearGradientBrush brush = new LinearGradientBrush( header, mBar.HeaderColor1, mBar.HeaderColor2, LinearGradientMode.Vertical ) )
            {
                e.Graphics.FillRectangle( brush, header );
            }
            if ( mImage != null ) e.Graphics.DrawImage( mImage, 4, 4, 16, 16 );

            // The arrow points up to collapse an open pane and down to open a closed one.
            Rectangle button = ButtonBounds;
            int x = button.Left + button.Width / 2, y = button.Top + button.Height / 2;
            Point[] arrow = mExpanded
                ? new Point[] { new Point( x - 4, y + 2 ), new Point( x + 4, y + 2 ), new Point( x, y - 2 ) }
                : new Point[] { new Point( x - 4, y - 2 ), new Point( x + 4, y - 2 ), new Point( x, y + 2 ) };
            using ( SolidBrush brush = new SolidBrush( mButtonHot ? mBar.ButtonHighlightColor : mBar.ButtonArrowColor ) )
            {
                e.Graphics.FillPolygon( brush, arrow );
            }
            using ( Pen pen = new Pen( mBar.BorderColor ) )
            {
                e.Graphics.DrawRectangle( pen, 0, 0, Width - 1, Height - 1 );
            }
        }
    }
}
