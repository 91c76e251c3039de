/*
 * Defines LoadForm; callers that omit arguments get showDialog false and iFormStartPosition 1.
 */
namespace Calritro.View
{
    public interface IBaseView
    {
        void LoadForm(bool showDialog = false, int iFormStartPosition=1);
    }
}
