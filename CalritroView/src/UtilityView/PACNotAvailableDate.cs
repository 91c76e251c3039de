using System.Windows.Forms;

namespace Calritro.View.UtilityView
{
    /// <summary>
    /// Asked once during a connection file import when a row's PAC number is not known or has
    /// expired: OK connects such rows anyway, Cancel fails them.
    /// </summary>
    public class PACNotAvailableDate : Form
    {
        public PACNotAvailableDate()
        {
            Text = "PAC Number";
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterScreen;
            MinimizeBox = false;
            MaximizeBox = false;
            ClientSize = new System.Drawing.Size(360, 110);

            Label message = new Label
            {
                Text = Calritro.View.Common.mCommon.TranslateText("The PAC number is not available or has expired. Do you want to connect?"),
                Location = new System.Drawing.Point(12, 12),
                Size = new System.Drawing.Size(336, 50)
            };
            Button ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new System.Drawing.Point(192, 72) };
            Button cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Location = new System.Drawing.Point(273, 72) };
            Controls.AddRange(new Control[] { message, ok, cancel });
            AcceptButton = ok;
            CancelButton = cancel;
        }
    }
}
