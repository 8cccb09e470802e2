using System.Collections;

namespace Contracts
{
    /// <summary>
    /// Used to specify a strongly typed view model many object
    /// </summary>
    public interface IViewModelMany : IList
    {
        /// <summary>
        /// Replaces the list's contents with the items that match the filter, working on the list
        /// it inherits from IList.
        /// </summary>
        void RetrieveMany(IFilter filter);
        bool CanReadProperty(string propertyName);
        bool IsSearchProperty(string propertyName);
        IViewModel CreateNew();
    }
}
