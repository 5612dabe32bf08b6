Imports System.Data.Odbc
Imports Xunit

' Runs ICModule on the database stand-in that stubs/start-db.sh starts, on rows that each test
' writes itself under item codes of its own. The tests of this class do not run in parallel.
Public Class ICModuleTests

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test sets the shared connection values
    ''' again before it touches the database.
    ''' </summary>
    Public Sub New()
        dsnCompType = "ODBC"
        dsnCompStr = If(Environment.GetEnvironmentVariable("MODICUPDTRETPTY_ODBC"), "Driver={PostgreSQL Unicode};Server=127.0.0.1;Port=55432;Database=modicupdtretpty;Uid=postgres")
        sServerUid = "dbo"
    End Sub

    ' Runs one statement, each ? taking the next value.
    Private Sub Exec(ByVal m_sql As String, ByVal ParamArray m_values() As Object)
        Using m_conn As New OdbcConnection(dsnCompStr)
            m_conn.Open()
            Using m_cmd As New OdbcCommand(m_sql, m_conn)
                For Each m_value In m_values
                    ' ODBC parameters are positional, so the blank name does no harm and the
                    ' values must follow the order of the ? marks. Nothing becomes DBNull, which
                    ' writes SQL NULL to the column.
                    m_cmd.Parameters.AddWithValue("", If(m_value, DBNull.Value))
                Next
                m_cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ' Writes one stock row of the item, after clearing its rows when it is the first.
    Private Sub Tran(ByVal m_first As Boolean, ByVal m_itemcode As String, ByVal m_vochtype As String, ByVal m_qty As Decimal, _
    ByVal m_drcrsign As Integer, ByVal m_costamnt As Decimal, ByVal m_stcktran As Object, ByVal m_iscancel As Object)
        ' Clearing only before the first row lets a test build up several rows for its own item
        ' code, and a rerun starts from the same rows.
        If m_first Then Exec("delete from ictran where itemcode = ?", m_itemcode)
        ' costqty is always written equal to qty, and every row goes to location L1, which the
        ' by-location assertions query.
        Exec("insert into ictran (itemcode, locacode, vochtype, qty, drcrsign, costamnt, costqty, stcktran, iscancel) values (?, 'L1', ?, ?, ?, ?, ?, ?, ?)", _
            m_itemcode, m_vochtype, m_qty, m_drcrsign, m_costamnt, m_qty, m_stcktran, m_iscancel)
    End Sub

    ' The values of the column in the rows that the tests wrote, in the order given.
    Private Function Written(ByVal m_table As DataTable, ByVal m_column As String) As List(Of String)
        Written = New List(Of String)
        For Each m_row As DataRow In m_table.Rows
            ' Only values that begin with "T-" are kept, so rows already in the shared database
            ' cannot change the assertions. The kept values stay in returned order, so each
            ' assertion also checks sorting.
            If m_row(m_column).ToString().StartsWith("T-") Then Written.Add(m_row(m_column))
        Next
    End Function

    <Fact>
    Public Sub LookUpListsGiveTheirRowsInOrder()
        ' Each entry is table.column. T-B is inserted before T-A, so expecting T-A, T-B shows that
        ' the lookups sort their rows rather than return them in insertion order.
        For Each m_name In {"icloca.locacode", "glprojects.projdesc", "icitems.itemcode", "icitemgroup.itemgroup", "icitemtype.itemtype"}
            Dim m_part() As String = m_name.Split("."c)
            Exec("delete from " & m_part(0) & " where " & m_part(1) & " like ?", "T-%")
            Exec("insert into " & m_part(0) & " (" & m_part(1) & ") values (?), (?)", "T-B", "T-A")
        Next

        Assert.Equal({"T-A", "T-B"}, Written(getlocations(), "locacode"))
        Assert.Equal({"T-A", "T-B"}, Written(GetProjects(), "projdesc"))
        Assert.Equal({"T-A", "T-B"}, Written(GetItemCode(), "itemcode"))
        Assert.Equal({"T-A", "T-B"}, Written(GetItemGroup(), "itemgroup"))
        Assert.Equal({"T-A", "T-B"}, Written(GetItemType(), "itemtype"))
    End Sub

    Private Sub CtrlItems()
        Exec("delete from icitemctrl where ctrldesc like ?", "T-%")
        ' C1 gets rows with iscancel NULL, 0 and 1, and a code containing a single quote gets a
        ' row with iscancel -1.
        Exec("insert into icitemctrl (ctrlcode, ctrldesc, iscancel) values (?, ?, ?), (?, ?, ?), (?, ?, ?), (?, ?, ?)", _
            "C1", "T-b", Nothing, "C1", "T-a", 0, "C1", "T-cancelled", 1, "C'2", "T-quoted", -1)
    End Sub

    <Fact>
    Public Sub GetCtrlItemsGivesOneCodesActiveRowsByDescription()
        CtrlItems()
        ' The NULL and 0 rows count as active, the row with 1 is left out, and the result is
        ' ordered by description.
        Assert.Equal({"T-a", "T-b"}, Written(GetCtrlItems("C1"), "ctrldesc"))
    End Sub

    <Fact>
    Public Sub GetCtrlItemsGivesAllCodesForBlankAndDoublesQuotes()
        CtrlItems()
        ' A blank code and Nothing both give the active rows of every code, including the -1 row;
        ' a code with an embedded quote still matches its own row.
        Assert.Equal({"T-a", "T-b", "T-quoted"}, Written(GetCtrlItems(" "), "ctrldesc"))
        Assert.Equal({"T-a", "T-b", "T-quoted"}, Written(GetCtrlItems(Nothing), "ctrldesc"))
        Assert.Equal({"T-quoted"}, Written(GetCtrlItems("C'2"), "ctrldesc"))
    End Sub

    <Fact>
    Public Sub GetStockNetsQuantitiesBySign()
        Tran(True, "T-STOCK", "PUR", 10, 1, 100, 1, Nothing)
        ' Quantities net by sign: 10 × 1 + 4 × -1 = 6.
        Tran(False, "T-STOCK", "SAL", 4, -1, 40, 1, 0)

        Assert.Equal(6, GetStock("T-STOCK"))
        Assert.Equal(6, GetStockByLoc("L1", "T-STOCK"))
    End Sub

    <Fact>
    Public Sub GetStockLeavesOutCancelledAndNonStockRows()
        Tran(True, "T-STOCK2", "PUR", 10, 1, 100, 1, Nothing)
        ' The rows with iscancel 1, stcktran 0 and stcktran NULL each add 100 if counted, so the
        ' expected 10 shows all three are left out.
        Tran(False, "T-STOCK2", "PUR", 100, 1, 100, 1, 1)
        Tran(False, "T-STOCK2", "PUR", 100, 1, 100, 0, Nothing)
        Tran(False, "T-STOCK2", "PUR", 100, 1, 100, Nothing, Nothing)

        Assert.Equal(10, GetStock("T-STOCK2"))
        Assert.Equal(10, GetStockByLoc("L1", "T-STOCK2"))
        ' An item with no rows gives 0.
        Assert.Equal(0, GetStock("T-NONE"))
    End Sub

    <Fact>
    Public Sub CalcCostRateDividesCostAmountByQuantity()
        Tran(True, "T-COST", "OP", 10, 1, 400, 1, Nothing)
        Tran(False, "T-COST", "PUR", 10, 1, 600, 1, Nothing)

        ' (400 + 600) / (10 + 10) = 50.
        Assert.Equal(50D, CalcCostRate("T-COST"))
    End Sub

    <Fact>
    Public Sub CalcCostRateCountsOnlyItsVoucherTypes()
        Tran(True, "T-COST2", "PUR", 10, 1, 500, 1, Nothing)
        Tran(False, "T-COST2", "SAL", 10, -1, 9000, 1, Nothing)

        ' Only the PUR row counts, giving 500 / 10 = 50, even though the SAL row's 9000 would
        ' change it. An item with no rows gives 0 rather than a division by zero.
        Assert.Equal(50D, CalcCostRate("T-COST2"))
        Assert.Equal(0D, CalcCostRate("T-NONE"))
    End Sub

    <Fact>
    Public Sub GetCostRateReadsCurrencyPRS()
        Exec("delete from icitemrate where itemcode like ?", "T-%")
        Exec("insert into icitemrate (itemcode, currency, costrate) values (?, ?, ?), (?, ?, ?), (?, ?, ?)", _
            "T-RATE", "USD", 99, "T-RATE", "PRS", 12.5, "T-RATE2", "USD", 99)

        ' Only the PRS currency row is read, so T-RATE gives 12.5, and T-RATE2, which has only a
        ' USD row, gives 0.
        Assert.Equal(12.5D, GetCostRate("T-RATE", "PUR", "1"))
        Assert.Equal(0D, GetCostRate("T-RATE2", "PUR", "1"))
    End Sub

    <Fact>
    Public Sub GetStockRateByLocDividesValueByStock()
        Tran(True, "T-VALUE", "PUR", 10, 1, 500, 1, Nothing)
        Tran(False, "T-VALUE", "SAL", 4, -1, 200, 1, Nothing)

        ' Value nets by sign like stock: (500 - 200) / (10 - 4) = 300 / 6 = 50.
        Assert.Equal(50, GetStockRateByLoc("L1", "T-VALUE"))
    End Sub

    <Fact>
    Public Sub GetStockRateByLocIsZeroWhenStockOrValueIsNotAboveZero()
        Tran(True, "T-VALUE2", "PUR", 5, 1, 100, 1, Nothing)
        Tran(False, "T-VALUE2", "SAL", 5, -1, 0, 1, Nothing)
        ' The stock nets to 5 - 5 = 0, so the rate is 0. The rows are then replaced by one with
        ' stock 6 and value 0, which also gives 0.
        Assert.Equal(0, GetStockRateByLoc("L1", "T-VALUE2"))

        Tran(True, "T-VALUE2", "PUR", 6, 1, 0, 1, Nothing)
        Assert.Equal(0, GetStockRateByLoc("L1", "T-VALUE2"))
    End Sub

End Class
