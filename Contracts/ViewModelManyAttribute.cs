/*
 * Exports the marked class under the untyped IViewModelMany contract, recording the item type it
 * holds as TargetType metadata.
 */
using System;
using System.ComponentModel.Composition;

namespace Contracts
{
    
    public class ViewModelManyAttribute : TargetTypeProviderAttribute, IViewModelManyComposition
    {
        public ViewModelManyAttribute(Type targetType)
            : base(typeof(IViewModelMany), targetType)
        {
        }
    }
}
