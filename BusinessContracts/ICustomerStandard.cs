namespace BusinessContracts
{
    /// <summary>
    /// The standard customer, exported by the business classes' Customer.
    /// </summary>
    public interface ICustomerStandard : ICustomer
    {
    }
}
