/*
 * Base invoice contract on ICoreBiz with a settable integer id and a text invoice number.
 */
using System.ComponentModel.Composition;
using Contracts;

namespace BusinessContracts
{
    public interface IInvoice : ICoreBiz
    {
        int InvoiceId { get; set; }

        string InvoiceNumber { get; set; }
    }
}
