/*
 * Exports the marked class under the IViewModel contract, recording the business type it wraps as
 * TargetType metadata.
 */
using System;
using System.ComponentModel.Composition;

namespace Contracts
{
    
    public class ViewModelAttribute : TargetTypeProviderAttribute, IViewModelComposition
    {
        public ViewModelAttribute(Type targetType)
            : base(typeof(IViewModel), targetType)
        {
        }
    }
}
