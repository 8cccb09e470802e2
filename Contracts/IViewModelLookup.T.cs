namespace Contracts
{
    /// <summary>
    /// IViewModelLookup for the business type T.
    /// </summary>
    public interface IViewModelLookup<T> : IViewModelLookup
    {
    }
}
