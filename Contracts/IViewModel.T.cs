namespace Contracts
{
    /// <summary>
    /// Specifies a strongly typed ViewModel where T is the BizClass
    /// </summary>
    public interface IViewModel<T> : IViewModel
    {
        /// <summary>
        /// Wraps an existing model; Retrieve loads one by id instead.
        /// </summary>
        void Initialize(T model);
        T Retrieve(int id);
    }
}
