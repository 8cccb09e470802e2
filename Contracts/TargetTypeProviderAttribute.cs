/*
 * Serves as the base for the target-type export attributes: it exports a class under the contract
 * type passed in. Because it is a MEF metadata attribute, its TargetType property also becomes
 * part of that export's metadata.
 */
using System;
using System.ComponentModel.Composition;

namespace Contracts
{
    [MetadataAttribute]
    [AttributeUsage(AttributeTargets.Class, AllowMultiple = false)]
    public class TargetTypeProviderAttribute : ExportAttribute, ITargetTypeProviderComposition
    {
        /// <summary>
        /// Assigned only in the constructor and exposed without a setter, so it stays fixed once
        /// the attribute is applied.
        /// </summary>
        private Type _targetType;

        public TargetTypeProviderAttribute(Type contractType, Type targetType)
            : base(contractType) => _targetType = targetType;

        public Type TargetType
        {
            get { return _targetType; }
        }
    }
}
