namespace Calritro.View.RepairView
{
    /// <summary>
    /// Customer types (CustomerTypeID): an organisation (type 2) is shown by its company name,
    /// other customers by their contact's name.
    /// </summary>
    public enum CustomerTypeReference
    {
        Individual = 1,
        Organisation = 2
    }
}
