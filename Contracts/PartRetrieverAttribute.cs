/*
 * Exports the marked class under the IPartRetriever contract; only one use is allowed per class,
 * and MetadataAttribute adds the attribute's properties to the export metadata.
 */
using System;
using System.ComponentModel.Composition;

namespace Contracts
{
    [AttributeUsage(AttributeTargets.Class, AllowMultiple = false)]
    [MetadataAttribute]
    public class PartRetrieverAttribute : ExportAttribute, IPartRetrieverComposition
    {
        public PartRetrieverAttribute()
            : base(typeof(IPartRetriever))
        {
        }
    }
}
