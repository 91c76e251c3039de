namespace Calritro.View.Model.UI
{
    /// <summary>
    /// Which effective date a price book category screen lists: today's, the latest, or the one
    /// specified. The values are the keys of the screen's configuration list; the dealer
    /// category screens call the last one SpecificDate.
    /// </summary>
    public enum ViewConfiguration
    {
        Today = 0,
        Latest = 1,
        SpecifiedDate = 2,
        SpecificDate = SpecifiedDate
    }
}
