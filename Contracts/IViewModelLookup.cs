/*
 * Declares a view model that maps an integer id to a string.
 */
namespace Contracts
{
    public interface IViewModelLookup
    {
        string Lookup(int id);
    }
}
