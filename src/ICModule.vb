' Inventory lookups and per-item stock and cost figures, read from the company database. Every
' function builds its SQL as text and passes it, with dsnCompType and dsnCompStr, to
' DBFunctions.getdata, which returns a DataTable. The list functions return that table whole,
' already sorted. The stock and cost functions read one value from the first row and return 0 when
' there is no row or the value is null. Single quotes in item and control codes are doubled before
' they go into a query string.
Imports System.Data
Imports System.Data.Odbc
Imports System.Windows.Forms
Module ICModule

    ''' <summary>
    ''' Shared query buffer used by the stock and cost functions. Each one reassigns it from scratch
    ''' before it appends, so no text is carried over from an earlier call.
    ''' </summary>
    Dim mQuery As String = ""

    Function getlocations() As DataTable
        getlocations = DBFunctions.getdata(dsnCompType, dsnCompStr, "select * from icloca order by locacode")
    End Function

    Function GetProjects() As DataTable
        GetProjects = DBFunctions.getdata(dsnCompType, dsnCompStr, "select * from glprojects order by projdesc")
    End Function

    Function GetItemCode() As DataTable
        GetItemCode = DBFunctions.getdata(dsnCompType, dsnCompStr, "select * from icitems order by itemcode")
    End Function

    Function GetItemGroup() As DataTable
        GetItemGroup = DBFunctions.getdata(dsnCompType, dsnCompStr, "select itemgroup from icitemgroup order by itemgroup")
    End Function

    Function GetItemType() As DataTable
        GetItemType = DBFunctions.getdata(dsnCompType, dsnCompStr, "select itemType from icitemType order by itemtype")
    End Function

    ''' <summary>
    ''' An empty or all-blank code returns every control item that is not cancelled. Otherwise only
    ''' the matching ctrlcode is returned. A null iscancel counts as not cancelled, the same as zero
    ''' or a negative value.
    ''' </summary>
    Function GetCtrlItems(ByVal m_ctrlcode) As DataTable
        If Len(Trim(m_ctrlcode)) > 0 Then
            GetCtrlItems = DBFunctions.getdata(dsnCompType, dsnCompStr, "select * from icitemctrl where (iscancel is null or iscancel<=0) and ctrlcode='" & Replace(m_ctrlcode, "'", "''") & "' order by ctrldesc")
        Else
            GetCtrlItems = DBFunctions.getdata(dsnCompType, dsnCompStr, "select * from icitemctrl where (iscancel is null or iscancel<=0) order by ctrldesc")
        End If
    End Function

    ''' <summary>
    ''' Cost rate comes from the server function Calcdiv, prefixed by sServerUid, applied to the
    ''' summed costamnt and costqty. Only non-cancelled stock rows whose vochtype is in the listed
    ''' set are counted, so other voucher types do not move the rate. The item code is trimmed
    ''' before it is matched.
    ''' </summary>
    Function CalcCostRate(ByVal m_itemcode As String) As Decimal
        Dim daCost As DataTable
        Dim m_costrate As Decimal = Nothing

        m_costrate = 0
        mQuery = "select " & sServerUid & ".Calcdiv(sum(isnull(costamnt,0)),sum(isnull(costqty,0))) as costrate "
        mQuery = mQuery & "from ictran "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
        mQuery = mQuery & "and itemcode='" & Replace(Trim(m_itemcode), "'", "''") & "' "
        mQuery = mQuery & "and isnull(stcktran,0)>=1 "
        mQuery = mQuery & "and vochtype in('OP','IMP','PUR','PRT','ADJ') "

        daCost = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)
        ' A null costrate, or no row at all, leaves the rate at 0.
        If daCost.Rows.Count >= 1 Then
            If IsDBNull(daCost.Rows(0)("costrate")) Then
            Else
                m_costrate = Val(daCost.Rows(0)("costrate"))
            End If
        End If

        CalcCostRate = m_costrate
    End Function

    ''' <summary>
    ''' Net quantity on hand for one item: each row's qty is multiplied by its drcrsign, so a row
    ''' with sign 1 adds and a row with sign -1 subtracts. Only non-cancelled rows with stcktran
    ''' exactly 1 count. Amount is computed in the same query, but only Qty is read.
    ''' </summary>
    Function GetStock(ByVal m_itemcode As String) As Double
        Dim daStock As DataTable
        Dim m_stock As Decimal = Nothing

        m_stock = 0

        ' stock per item code

        mQuery = "select sum(isnull(a.qty,0)*isnull(a.drcrsign,0)) as Qty,"
        mQuery = mQuery & "sum(abs(isnull(a.costamnt,0))*isnull(a.drcrsign,0)) as Amount "
        mQuery = mQuery & "from ictran a "
        mQuery = mQuery & "left join icloca b on b.locacode=a.locacode "
        mQuery = mQuery & "left join icitems c on c.itemcode=a.itemcode "
        mQuery = mQuery & "left join icitemctrl d on d.ctrlcode=c.ctrlcode "
        mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) and a.stcktran=1 "
        mQuery = mQuery & "and (a.itemcode='" & Replace(m_itemcode, "'", "''") & "') "

        daStock = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)

        ' An aggregate query without GROUP BY returns one row even when nothing matches, and its
        ' sums are then null. That null is turned into 0 here.
        If daStock.Rows.Count >= 1 Then
            m_stock = IIf(IsDBNull(daStock.Rows(0)("Qty")), 0, daStock.Rows(0)("Qty"))
        End If

        GetStock = m_stock
    End Function

    ''' <summary>
    ''' Reads costrate from the first icitemrate row for the trimmed item code with currency 'PRS'.
    ''' It returns 0 when no such row exists or its costrate is null.
    ''' </summary>
    Function GetCostRate(ByVal m_itemcode As String, ByVal m_vochtype As String, _
    ByVal m_vochno As String) As Decimal

        Dim daInsertRate As DataTable
        Dim m_costRate As Decimal = Nothing

        m_costRate = 0

        mQuery = "Select * from icitemrate where itemcode='" & Replace(Trim(m_itemcode), "'", "''") & "' "
        mQuery = mQuery & "and currency='PRS' "

        daInsertRate = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)
        If daInsertRate.Rows.Count >= 1 Then
            m_costRate = IIf(IsDBNull(daInsertRate.Rows(0)("costrate")), 0, daInsertRate.Rows(0)("costrate"))
        End If
        GetCostRate = m_costRate
    End Function

    ''' <summary>
    ''' Net signed quantity over non-cancelled stcktran=1 rows for the item, summed the same way as
    ''' in GetStock. A null sum gives 0.
    ''' </summary>
    Function GetStockByLoc(ByVal m_locacode As String, ByVal m_itemcode As String) As Double
        Dim daStock As DataTable
        Dim m_stock As Decimal = Nothing

        m_stock = 0

        ' stock per item code

        mQuery = "select sum(isnull(a.qty,0)*isnull(a.drcrsign,0)) as Qty,"
        mQuery = mQuery & "sum(abs(isnull(a.costamnt,0))*isnull(a.drcrsign,0)) as Amount "
        mQuery = mQuery & "from ictran a "
        mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) and a.stcktran=1 "
        mQuery = mQuery & "and (a.itemcode='" & Replace(m_itemcode, "'", "''") & "') "

        daStock = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)

        If daStock.Rows.Count >= 1 Then
            If IsDBNull(daStock.Rows(0)("qty")) Then
            Else
                m_stock = Val(daStock.Rows(0)("qty"))
            End If
        End If

        GetStockByLoc = m_stock
    End Function

    ''' <summary>
    ''' Average cost per unit on hand: the signed cost total divided by the signed quantity total.
    ''' costamnt is made positive with abs before drcrsign gives it its sign, so issues lower the
    ''' value as they lower the quantity.
    ''' </summary>
    Function GetStockRateByLoc(ByVal m_locacode As String, ByVal m_itemcode As String) As Double
        Dim daStock As DataTable
        Dim m_stock As Decimal = Nothing
        Dim m_stockvalue As Decimal = Nothing

        m_stock = 0

        ' stock per item code

        mQuery = "select sum(isnull(a.qty,0)*isnull(a.drcrsign,0)) as Qty,"
        mQuery = mQuery & "sum(abs(isnull(a.costamnt,0))*isnull(a.drcrsign,0)) as Amount "
        mQuery = mQuery & "from ictran a "
        mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) and a.stcktran=1 "
        mQuery = mQuery & "and (a.itemcode='" & Replace(m_itemcode, "'", "''") & "') "

        daStock = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)

        If daStock.Rows.Count >= 1 Then
            If IsDBNull(daStock.Rows(0)("qty")) Then
            Else
                m_stock = Val(daStock.Rows(0)("qty"))
            End If
            If IsDBNull(daStock.Rows(0)("Amount")) Then
            Else
                m_stockvalue = Val(daStock.Rows(0)("Amount"))
            End If
        End If

        ' The rate is computed only when both totals are positive; any zero or negative total
        ' gives 0. Example: a receipt of 10 costing 300 (sign 1) and an issue of 2 costing 60
        ' (sign -1) give qty 8 and amount 240, so the rate is 240 / 8 = 30.
        If m_stock > 0 And m_stockvalue > 0 Then
            GetStockRateByLoc = m_stockvalue / m_stock
        Else
            GetStockRateByLoc = 0
        End If
    End Function

End Module
