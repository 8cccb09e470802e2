/*
 * Exports the marked class under the ISearchForm contract, with the searched type stored as
 * TargetType metadata by the base attribute.
 */
using System;
using System.ComponentModel.Composition;

namespace Contracts
{
    
    public class SearchFormAttribute : TargetTypeProviderAttribute, ISearchFormComposition
    {
        public SearchFormAttribute(Type targetType)
            : base(typeof(ISearchForm), targetType)
        {
        }
    }
}
