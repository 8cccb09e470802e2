/*
 * Combines the typed many-view-model contract with enumeration of TViewModel items, each created
 * from a T item.
 */
using System.Collections;
using System.Collections.Generic;

namespace Contracts
{
    public interface IViewModelMany<T, TViewModel> : IViewModelMany<T>, IEnumerable<TViewModel>
    {
        TViewModel CreateNew(T item);
    }
}
