/*
 * Exports the marked class under the ITypeRetriever contract; only one use is allowed per class,
 * and as a metadata attribute its properties join the export metadata.
 */
using System;
using System.ComponentModel.Composition;

namespace Contracts 
{
   
    [AttributeUsage(AttributeTargets.Class, AllowMultiple = false)]
    [MetadataAttribute]
    public class TypeRetrieverAttribute : ExportAttribute, ITypeRetrieverComposition
    {
        public TypeRetrieverAttribute()
            : base(typeof(ITypeRetriever))
        {
        }
    }
}
