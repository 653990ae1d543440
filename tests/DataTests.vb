Imports NUnit.Framework
Imports atscommon
Imports atsasqlnet

<TestFixture>
Public Class DataTests

    <Test>
    Public Sub TypedTableFilledThroughAddRowReadsBackByColumn()
        Dim table As New GridData.LOGSDataTable
        For i = 1 To 3
            Dim row = table.NewLOGSRow
            row.id = i
            row.logtime = New Date(2024, 5, i, 10, 0, 0)
            row.username = "user" & i
            row.actiontext = "login"
            table.AddLOGSRow(row)
        Next
        Dim rows() = table.Select("id > 1", "logtime DESC")
        Assert.That(rows.Select(Function(r) r.username), [Is].EqualTo({"user3", "user2"}))
        Assert.That(rows(0).logtime, [Is].EqualTo(New Date(2024, 5, 3, 10, 0, 0)))
        Assert.That(rows(0).actiondata, [Is].EqualTo(""))
        table.RemoveLOGSRow(rows(0))
        Assert.That(table.Count, [Is].EqualTo(2))

        ' The alarm export copies rows into a clone of the table and reads them typed.
        Dim alarms As New GridData.ALARMEXDataTable
        Dim alarm = alarms.NewALARMEXRow
        alarm.alarmid = "A1" : alarm.status = 2 : alarm.solutionlong = "closed"
        alarms.AddALARMEXRow(alarm)
        Dim copy = CType(alarms.Clone, GridData.ALARMEXDataTable)
        copy.Rows.Add(alarm.ItemArray)
        Dim copied() As GridData.ALARMEXRow = copy.Select
        Assert.That(copied(0).alarmid, [Is].EqualTo("A1"))
        Assert.That(copied(0).status, [Is].EqualTo(2))
    End Sub

    <TestCase("speed: >10", "color: red speed: 12", True)>
    <TestCase("speed: >10", "color: red speed: 8", False)>
    <TestCase("speed: IN(10;20)", "speed: 15", True)>
    <TestCase("speed: !=15", "speed: 15", False)>
    <TestCase("plate: AB#*", "plate: ab1234 color: red", True)>
    <TestCase("plate: AB#*", "plate: XB1", False)>
    <TestCase("color: REGEX=^da", "color: ""dark red""", True)>
    <TestCase("color: ""dark red""", "color: red", False)>
    <TestCase("red", "color: Red speed: 12", True)>
    <TestCase("weight: >1", "color: red", False)>
    Public Sub DynamicExpressionMatchesBuilderFilters(filter As String, data As String, expected As Boolean)
        Dim expression As New DynamicExpression
        expression.Parse(filter, True, True, False)
        Assert.That(expression.Match(data), [Is].EqualTo(expected))
    End Sub

    <Test>
    Public Sub DynamicExpressionParsesKeysEscapesAndFreeText()
        Dim expression As New DynamicExpression
        expression.Parse("near gate time\:: 10\:30 zone: ""north side""", True, True, False)
        Assert.That(expression.dynamickeylist, [Is].EqualTo({"", "time:", "zone"}))
        Assert.That(expression.dynamicvaluelist, [Is].EqualTo({"near gate", "10:30", """north side"""}))
        Assert.That(expression.dynamichascolumns, [Is].True)

        expression.Reset()
        expression.Parse("speed: 12 speed: 14", True, False, True)
        Assert.That(expression.GetValueForKey("SPEED"), [Is].EqualTo("12"))
        Assert.That(expression.GetValueForKey("color"), [Is].Null)
    End Sub

    <Test>
    Public Sub IndexDatabaseWrittenAndReadBack()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "ats-index-" & Guid.NewGuid.ToString("N") & ".db")
        Try
            Dim index As New SQLiteData(file)
            index.RunOnce(SQLiteData.INDEXSCHEMA)
            Dim preview As Byte() = {&HFF, &HD8, 0, 1, &HFF, &HD9}
            Dim added As Integer = index.RunOnce("INSERT INTO FILEINDEX (keypath, saved, time, file, name, server, camera, size, flags, note, preview) VALUES (?,?,?,?,?,?,?,?,?,?,?)",
                "srv [A]\cam 1 [Door]\2024-05-01\10-00-00 [Gate's].ats", 133590000000000000L, 638500000000000000L, "10-00-00 [Gate's].ats", "Gate's", "A", "1 - Door", 2048L, 5, Nothing, preview)
            Assert.That(added, [Is].EqualTo(1))
            index.Close()

            index = New SQLiteData(file)
            Dim result = index.RunResult("SELECT name, size, flags, note, preview FROM FILEINDEX WHERE keypath LIKE ?", "%Gate's%")
            Assert.That(result.Read(), [Is].True)
            Assert.That(result.Item(0), [Is].EqualTo("Gate's"))
            Assert.That(CLng(result.Item(1)), [Is].EqualTo(2048L))
            Assert.That(CInt(result.Item(2)), [Is].EqualTo(5))
            Assert.That(result.Item(3), [Is].Null)
            Assert.That(result.Item(4), [Is].EqualTo(preview))
            Assert.That(result.Read(), [Is].False)
            index.Close()
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

End Class
