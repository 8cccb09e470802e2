namespace Contracts
{
    /// <summary>
    /// IViewModelMany over the business type T.
    /// </summary>
    public interface IViewModelMany<T> : IViewModelMany
    {
    }
}
