''' <summary>
''' Exported by an assembly of business contracts, so TypeRetriever can search its types.
''' </summary>
Public Interface IBizContractAssemblyMarker
End Interface
