/*
 * Exports an empty class through MEF under the Common.IBizContractAssemblyMarker contract.
 */
using System.ComponentModel.Composition;

namespace BusinessContracts
{
    [Export( typeof( Common.IBizContractAssemblyMarker ) )]
    public class BizContractAssemblyMarker : Common.IBizContractAssemblyMarker { }
}
