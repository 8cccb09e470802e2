/*
 * Minimal line-item contract on ICoreBiz that carries only a settable integer id.
 */
using System.ComponentModel.Composition;
using Contracts;

namespace BusinessContracts
{
    public interface IInvoiceLineItem : ICoreBiz
    {
        int InvoiceLineItemId { get; set; }
    }
}
