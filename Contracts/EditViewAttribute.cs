/*
 * Exports the marked class under the IEditView contract, tagging it with the target type it edits
 * as TargetType metadata.
 */
using System;
using System.ComponentModel.Composition;

namespace Contracts
{
    
    public class EditViewAttribute : TargetTypeProviderAttribute, IEditViewComposition
    {
        public EditViewAttribute(Type targetType)
            : base(typeof(IEditView), targetType)
        {
        }
    }
}
