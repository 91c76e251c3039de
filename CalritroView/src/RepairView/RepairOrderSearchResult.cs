/*
 * Extends RepairOrder with a selection flag and a customer name, so each search-result row carries
 * state beyond the inherited order fields.
 */
using Calritro.View.Common.wsRepairOrderAPI;

namespace Calritro.View.RepairView
{
    public class RepairOrderSearchResult : RepairOrder
    {
        bool _IsSelected;

        public bool IsSelected
        {
            get { return _IsSelected; }
            set { _IsSelected = value; }
        }

        string _CustomerName;

        public string CustomerName
        {
            get { return _CustomerName; }
            set { _CustomerName = value; }
        }
    }
}
