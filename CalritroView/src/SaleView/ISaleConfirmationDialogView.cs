/*
 * Declares a two-button confirmation dialog: its title, two message lines, the text and image for
 * each button, which button is the default, and the option the user picked.
 */
using Calritro.View;
using Calritro.View.Common.wsUtilityAPI;

namespace Calritro.View.SaleView
{
    public interface ISaleConfirmationDialogView: IBaseView
    {
        string WindowTitle { get; set; }
        string ConfirmMessageLine1 { get; set; }
        string ConfirmMessageLine2 { get; set; }
        string ButtonOneText { get; set; }
        string ButtonTwoText { get; set; }
        string ButtonOneImage { get; set; }
        string ButtonTwoImage { get; set; }
        bool IsButtonTwoDefault { get; set; }

        /// <summary>
        /// A plain int, so the contract does not limit which values mark each button.
        /// </summary>
        int OptionSelected { get; set; }
    }
}
