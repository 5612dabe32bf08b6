' Example of a caller: sets the company connection, then runs each job for the item code given
' on the command line.
Module Program

    Sub Main(ByVal args() As String)
        ' The first command-line argument is the item code for the stock and rate lookups below,
        ' so the program needs at least one argument.
        Dim m_itemcode As String = args(0)

        ' The three shared connection values in DBFunctions must be set before any lookup, because
        ' getdata serves only the "ODBC" type and throws NotSupportedException for any other; the
        ' environment variable, when present, replaces the default connection string.
        dsnCompType = "ODBC"
        dsnCompStr = If(Environment.GetEnvironmentVariable("MODICUPDTRETPTY_ODBC"), "Driver={PostgreSQL Unicode};Server=127.0.0.1;Port=55432;Database=modicupdtretpty;Uid=postgres")
        sServerUid = "dbo"

        Console.WriteLine("locations: " & getlocations().Rows.Count)
        Console.WriteLine("projects: " & GetProjects().Rows.Count)
        Console.WriteLine("items: " & GetItemCode().Rows.Count)
        Console.WriteLine("item groups: " & GetItemGroup().Rows.Count)
        Console.WriteLine("item types: " & GetItemType().Rows.Count)
        Console.WriteLine("control items: " & GetCtrlItems("").Rows.Count)
        Console.WriteLine("stock: " & GetStock(m_itemcode))
        Console.WriteLine("average cost rate: " & CalcCostRate(m_itemcode))
        Console.WriteLine("item rate: " & GetCostRate(m_itemcode, "", ""))
        Console.WriteLine("stock valuation rate: " & GetStockRateByLoc("", m_itemcode))

        ' Each cached wrapper builds a new report. The first read of ReportDefinition loads the
        ' embedded layout, which fills both the sections and the parameter fields, so the
        ' parameter line reuses that load.
        For Each m_cached As CrystalDecisions.ReportSource.ICachedReport In {New CachedICPrntRET, New CachedICPrntRETAA}
            Dim m_report As CrystalDecisions.CrystalReports.Engine.ReportClass = m_cached.CreateReport()
            Console.WriteLine(m_report.GetType().Name & " sections: " & String.Join(" ", m_report.ReportDefinition.Sections.Select(Function(m_section) m_section.Name)))
            Console.WriteLine(m_report.GetType().Name & " parameters: " & String.Join(" ", m_report.DataDefinition.ParameterFields.Select(Function(m_field) m_field.Name)))
        Next
    End Sub

End Module
