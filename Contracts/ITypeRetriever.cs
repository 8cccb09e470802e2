/*
 * Declares resolution of a Type object from a string name.
 */
using System;

namespace Contracts
{
    public interface ITypeRetriever
    {
        Type GetTypeFromName(string name);
    }
}
