/*
 * Declares retrieval of one part of type T, chosen by a predicate over TComposition values.
 */
namespace Contracts
{
    public interface IPartRetriever
    {
        T GetItem<T, TComposition>(System.Func<TComposition, bool> predicate);
    }
}
