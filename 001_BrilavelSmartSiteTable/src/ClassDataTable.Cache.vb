Namespace Brilavel.SmartSite.Table

    Partial Class ClassDataTable

        Partial Protected Class Cache

            ''' <summary>
            ''' キャッシュされていない行: 行を含むページを読み込み、最適な未使用キャッシュに入れて、要素を返却します.
            ''' </summary>
            Private Function RetrieveData_CacheIt_ThenReturnElement(ByVal rowIndex As Integer, ByVal columnIndex As Integer) As String
                ' Fetches the whole page that holds rowIndex, starting at its page boundary and
                ' RowsPerPageValue rows long, so that nearby rows come from the same cache page.
                Dim table As List(Of List(Of String)) = dataSupply.SupplyPageOfData(DataPage.MapToLowerBoundary(rowIndex), RowsPerPageValue)
                ' The slot to reuse is chosen by GetIndexToUnusedPage from the requested row.
                Dim index As Integer = GetIndexToUnusedPage(rowIndex)

                ' The old page's data is cleared before the slot gets its new page.
                cachePages(index).ClearData()
                cachePages(index) = New DataPage(table, rowIndex)

                ' The row is then read through the normal lookup, which now finds it in the page
                ' stored just above.
                Return RetrieveElement(rowIndex, columnIndex)
            End Function

        End Class

    End Class

End Namespace
