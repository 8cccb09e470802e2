/*
 * Exports the marked class under the IViewModelLookup contract, recording the type whose ids it
 * resolves as TargetType metadata.
 */
using System;
using System.ComponentModel.Composition;

namespace Contracts
{
    
    public class ViewModelLookupAttribute : TargetTypeProviderAttribute, IViewModelLookupComposition
    {
        public ViewModelLookupAttribute(Type targetType)
            : base(typeof(IViewModelLookup), targetType)
        {
        }
    }
}
