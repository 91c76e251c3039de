/*
 * Three write-only string properties and a Confirm method returning bool, which every implementing
 * view must provide.
 */
namespace Calritro.View
{
    public interface IMessages
    {
      
      #region Messages

        string ErrorMessage { set; }
        string ShowMessage { set; }
        string ValidationMessage { set; }
        bool Confirm(string confirmationMsg);

      #endregion
    }
}
