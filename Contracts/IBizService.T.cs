/*
 * Extends the untyped service contract with typed list retrieval through a filter, and typed
 * creation.
 */
using System.Collections.Generic;

namespace Contracts
{
    public interface IBizService<T> : IBizService
    {
        IList<T> RetrieveList(IFilter filter);
        T CreateNew();
    }
}
