/*
 * Defines a quick-link setup view contract with link, link-type and type-parameter lists, a
 * selected type and an error message string.
 */
using System.Collections.Generic;
using Calritro.View.Common;
using Calritro.View.Common.wsUtilityAPI;

namespace Calritro.View.UtilityView
{
    public interface IQuickLinkSetupView : IBaseView, IMessages
    {
        List<QuickLinkTypeParameter> QuickLinkTypeParameterList { get; set; }
        List<ReferenceData> QuickLinkTypeList { get; set; }
        List<QuickLink> QuickLinkList { get; set; }
        int QuickLinkType { get; set; }
        string hiddenErrorMessage { get; set; }
    }
}
