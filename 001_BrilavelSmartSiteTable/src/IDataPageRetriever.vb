' Supplies grid rows by page and the grid rows holding each column's maximum and minimum values.
Namespace Brilavel.SmartSite.Table
Public Interface IDataPageRetriever

    Function SupplyPageOfData(ByVal lowerPageBoundary As Integer, ByVal rowsPerPage As Integer) As List(Of List(Of String))

    Default ReadOnly Property MaxData_RowIndex(ByVal ch_index As Integer) As Integer

    ReadOnly Property MinData_RowIndex(ByVal ch_index As Integer) As Integer

End Interface
End Namespace
