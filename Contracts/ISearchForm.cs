/*
 * Declares a search form shown for a named target type, exposing the filter it yields.
 */
namespace Contracts
{
    public interface ISearchForm
    {
        void Show(string targetTypeName);
        IFilter Filter { get; }
    }
}
