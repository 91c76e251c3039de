namespace Calritro.View
{
    /// <summary>
    /// A screen that opens like any view and shows its presenter's messages: IBaseView and
    /// IMessages under the one name that screens implement them by.
    /// </summary>
    public interface IServiceBaseView : IBaseView, IMessages
    {
    }
}
