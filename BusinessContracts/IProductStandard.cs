namespace BusinessContracts
{
    /// <summary>
    /// The standard product, exported by the business classes' Product.
    /// </summary>
    public interface IProductStandard : IProduct
    {
    }
}
