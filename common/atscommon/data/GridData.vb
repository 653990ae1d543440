''' <summary>
''' The tables the grids of the player, the replay and report windows and the log viewer are
''' bound to (each designer column's FieldName is a column here).
''' </summary>
Public Class GridData
    Inherits DataSet

    ''' <summary>
    ''' Typed wrapper for the ALARMEX table. The constructor fixes its thirteen columns,
    ''' NewALARMEXRow hands out a detached row of the ALARMEXRow class, and AddALARMEXRow attaches
    ''' it, so a caller fills the row's properties between those two calls.
    ''' </summary>
    Public Class ALARMEXDataTable
        Inherits TypedTable(Of ALARMEXRow)

        Public Sub New()
            ' After the table name, the arguments go in pairs: a column name, then its type. The
            ' row properties below read the same names as strings, so renaming a column here
            ' without renaming its property breaks that property at run time, not at compile time.
            MyBase.New("ALARMEX", "alarmid", GetType(String), "status", GetType(Integer), "timevalue", GetType(Date), "device", GetType(String), "deviceprint", GetType(String), "source", GetType(String), "data", GetType(String), "solutionshort", GetType(String), "solutionlong", GetType(String), "systemid", GetType(Integer), "eventsourceid", GetType(Integer), "streamid", GetType(Integer), "timestamp", GetType(Long))
        End Sub

        Public Function NewALARMEXRow() As ALARMEXRow
            ' DataTable.NewRow is typed as the base DataRow, and the return narrows it implicitly
            ' to ALARMEXRow, which throws InvalidCastException unless the row was built as that
            ' class. The row comes back with each column's default value and is not yet in Rows.
            Return NewRow()
        End Function

        Public Sub AddALARMEXRow(ByVal row As ALARMEXRow)
            ' Puts the row into Rows. DataRowCollection.Add throws ArgumentException for a row
            ' that already belongs to a table, so a row is added once, and only a row made by this
            ' table's NewALARMEXRow belongs here.
            Rows.Add(row)
        End Sub

    End Class

    ''' <summary>
    ''' Each property is a typed view of one column. The getter reads Me(name) and converts the
    ''' stored Object to the property's type, and the setter stores the value under the same name,
    ''' so all data lives in the row and the class has no fields.
    ''' </summary>
    Public Class ALARMEXRow
        Inherits DataRow

        ''' <summary>
        ''' Friend, and taking a DataRowBuilder as DataRow's own constructor demands, so code
        ''' outside this assembly gets rows only through the table, never with New.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property alarmid As String
            Get
                ' The Object from the indexer converts implicitly to String. A column still
                ' holding DBNull.Value does not convert, and the getter throws
                ' InvalidCastException, so every column a caller reads must have been set.
                Return Me("alarmid")
            End Get
            Set(ByVal value As String)
                Me("alarmid") = value
            End Set
        End Property

        Public Property status As Integer
            Get
                ' The same implicit conversion, to Integer this time. A stored 7 comes back as 7,
                ' while DBNull.Value throws rather than reading as 0.
                Return Me("status")
            End Get
            Set(ByVal value As Integer)
                Me("status") = value
            End Set
        End Property

        Public Property timevalue As Date
            Get
                Return Me("timevalue")
            End Get
            Set(ByVal value As Date)
                ' On a row already in Rows whose state is Unchanged, this assignment turns
                ' RowState to Modified. On a detached row fresh from NewALARMEXRow it only fills
                ' the value.
                Me("timevalue") = value
            End Set
        End Property

        Public Property device As String
            Get
                Return Me("device")
            End Get
            Set(ByVal value As String)
                Me("device") = value
            End Set
        End Property

        Public Property deviceprint As String
            Get
                Return Me("deviceprint")
            End Get
            Set(ByVal value As String)
                Me("deviceprint") = value
            End Set
        End Property

        Public Property source As String
            Get
                Return Me("source")
            End Get
            Set(ByVal value As String)
                Me("source") = value
            End Set
        End Property

        Public Property data As String
            Get
                Return Me("data")
            End Get
            Set(ByVal value As String)
                Me("data") = value
            End Set
        End Property

        Public Property solutionshort As String
            Get
                Return Me("solutionshort")
            End Get
            Set(ByVal value As String)
                Me("solutionshort") = value
            End Set
        End Property

        Public Property solutionlong As String
            Get
                Return Me("solutionlong")
            End Get
            Set(ByVal value As String)
                Me("solutionlong") = value
            End Set
        End Property

        ''' <summary>
        ''' systemid, eventsourceid and streamid are separate Integer columns. The row does not
        ''' relate them to each other, and a caller holding a Long must narrow it before the setter
        ''' accepts it.
        ''' </summary>
        Public Property systemid As Integer
            Get
                Return Me("systemid")
            End Get
            Set(ByVal value As Integer)
                Me("systemid") = value
            End Set
        End Property

        Public Property eventsourceid As Integer
            Get
                Return Me("eventsourceid")
            End Get
            Set(ByVal value As Integer)
                Me("eventsourceid") = value
            End Set
        End Property

        Public Property streamid As Integer
            Get
                Return Me("streamid")
            End Get
            Set(ByVal value As Integer)
                Me("streamid") = value
            End Set
        End Property

        Public Property timestamp As Long
            Get
                ' Kept as its own Long column beside the Date column timevalue. Nothing in the row
                ' derives one from the other, so whoever fills the row sets both.
                Return Me("timestamp")
            End Get
            Set(ByVal value As Long)
                Me("timestamp") = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Typed wrapper for BOOKMARK with nine columns. Like ALARMEX it offers creating and adding
    ''' rows but no remove method of its own, so a bookmark row leaves the table only through Rows
    ''' directly.
    ''' </summary>
    Public Class BOOKMARKDataTable
        Inherits TypedTable(Of BOOKMARKRow)

        Public Sub New()
            ' id is an Integer column and bookmarkid a Long one. time and created are both Date
            ' columns and timestamp a Long, and no column here is computed from another.
            MyBase.New("BOOKMARK", "id", GetType(Integer), "time", GetType(Date), "user", GetType(String), "created", GetType(Date), "name", GetType(String), "description", GetType(String), "bookmarkid", GetType(Long), "timestamp", GetType(Long), "userinternalid", GetType(Long))
        End Sub

        Public Function NewBOOKMARKRow() As BOOKMARKRow
            ' Same narrowing as in NewALARMEXRow: the detached row must have been built as
            ' BOOKMARKRow, or the return throws InvalidCastException.
            Return NewRow()
        End Function

        Public Sub AddBOOKMARKRow(ByVal row As BOOKMARKRow)
            Rows.Add(row)
        End Sub

    End Class

    ''' <summary>
    ''' Row view of BOOKMARK with one property per column of the constructor. Every getter converts
    ''' implicitly and throws InvalidCastException on DBNull.Value.
    ''' </summary>
    Public Class BOOKMARKRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property id As Integer
            Get
                Return Me("id")
            End Get
            Set(ByVal value As Integer)
                Me("id") = value
            End Set
        End Property

        Public Property time As Date
            Get
                Return Me("time")
            End Get
            Set(ByVal value As Date)
                Me("time") = value
            End Set
        End Property

        Public Property user As String
            Get
                ' The property is named user, and it reads the column of the same name, so both
                ' names must change together.
                Return Me("user")
            End Get
            Set(ByVal value As String)
                Me("user") = value
            End Set
        End Property

        Public Property created As Date
            Get
                Return Me("created")
            End Get
            Set(ByVal value As Date)
                Me("created") = value
            End Set
        End Property

        Public Property name As String
            Get
                Return Me("name")
            End Get
            Set(ByVal value As String)
                Me("name") = value
            End Set
        End Property

        Public Property description As String
            Get
                Return Me("description")
            End Get
            Set(ByVal value As String)
                Me("description") = value
            End Set
        End Property

        Public Property bookmarkid As Long
            Get
                ' Converts the boxed Int64 back to Long. A value set through this setter keeps its
                ' full 64-bit range, unlike the Integer id above.
                Return Me("bookmarkid")
            End Get
            Set(ByVal value As Long)
                Me("bookmarkid") = value
            End Set
        End Property

        Public Property timestamp As Long
            Get
                Return Me("timestamp")
            End Get
            Set(ByVal value As Long)
                Me("timestamp") = value
            End Set
        End Property

        Public Property userinternalid As Long
            Get
                Return Me("userinternalid")
            End Get
            Set(ByVal value As Long)
                Me("userinternalid") = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Typed wrapper for EVENTLIST with eight columns, filled in the same order: NewEVENTLISTRow,
    ''' then the properties, then AddEVENTLISTRow.
    ''' </summary>
    Public Class EVENTLISTDataTable
        Inherits TypedTable(Of EVENTLISTRow)

        Public Sub New()
            ' time (Date) and timestamp (Long) are independent columns here too, and sourceid and
            ' streamid are plain Integers with no link checked by the table.
            MyBase.New("EVENTLIST", "id", GetType(Integer), "time", GetType(Date), "device", GetType(String), "source", GetType(String), "data", GetType(String), "sourceid", GetType(Integer), "timestamp", GetType(Long), "streamid", GetType(Integer))
        End Sub

        Public Function NewEVENTLISTRow() As EVENTLISTRow
            Return NewRow()
        End Function

        Public Sub AddEVENTLISTRow(ByVal row As EVENTLISTRow)
            Rows.Add(row)
        End Sub

    End Class

    ''' <summary>
    ''' Row view of EVENTLIST. Its properties follow the same read-convert and write-through pattern
    ''' as the other row classes.
    ''' </summary>
    Public Class EVENTLISTRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property id As Integer
            Get
                Return Me("id")
            End Get
            Set(ByVal value As Integer)
                Me("id") = value
            End Set
        End Property

        Public Property time As Date
            Get
                Return Me("time")
            End Get
            Set(ByVal value As Date)
                Me("time") = value
            End Set
        End Property

        Public Property device As String
            Get
                Return Me("device")
            End Get
            Set(ByVal value As String)
                Me("device") = value
            End Set
        End Property

        Public Property source As String
            Get
                Return Me("source")
            End Get
            Set(ByVal value As String)
                Me("source") = value
            End Set
        End Property

        Public Property data As String
            Get
                Return Me("data")
            End Get
            Set(ByVal value As String)
                Me("data") = value
            End Set
        End Property

        Public Property sourceid As Integer
            Get
                Return Me("sourceid")
            End Get
            Set(ByVal value As Integer)
                Me("sourceid") = value
            End Set
        End Property

        Public Property timestamp As Long
            Get
                ' Reading a row after it has left its table, for example through Rows.Remove,
                ' throws RowNotInTableException before any conversion takes place.
                Return Me("timestamp")
            End Get
            Set(ByVal value As Long)
                Me("timestamp") = value
            End Set
        End Property

        Public Property streamid As Integer
            Get
                Return Me("streamid")
            End Get
            Set(ByVal value As Integer)
                Me("streamid") = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One row per recording of the folder index (atsasqlnet.SQLiteData.INDEXSCHEMA): id is the
    ''' index row id, keypath the path below the indexed folder, size the file size in MB.
    ''' </summary>
    Public Class EXPORTDataTable
        Inherits TypedTable(Of EXPORTRow)

        Public Sub New()
            ' Eleven columns. size is a Double so that fractional values survive, and flags is an
            ' Integer the table reads and writes as a whole.
            MyBase.New("EXPORT", "id", GetType(Integer), "keypath", GetType(String), "saved", GetType(Date), "time", GetType(Date), "file", GetType(String), "name", GetType(String), "server", GetType(String), "camera", GetType(String), "size", GetType(Double), "flags", GetType(Integer), "note", GetType(String))
        End Sub

        Public Function NewEXPORTRow() As EXPORTRow
            ' The same implicit narrowing to the row class as in the other New...Row functions.
            ' The row stays detached until AddEXPORTRow.
            Return NewRow()
        End Function

        Public Sub AddEXPORTRow(ByVal row As EXPORTRow)
            Rows.Add(row)
        End Sub

        Public Sub RemoveEXPORTRow(ByVal row As EXPORTRow)
            ' DataRowCollection.Remove works like Delete followed by AcceptChanges. The row leaves
            ' at once, with no Deleted state left for GetChanges or RejectChanges, and reading its
            ' properties afterwards throws RowNotInTableException.
            Rows.Remove(row)
        End Sub

    End Class

    ''' <summary>
    ''' Row view of EXPORT. keypath, file, name, server and camera are all String columns, each
    ''' stored as given.
    ''' </summary>
    Public Class EXPORTRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property id As Integer
            Get
                Return Me("id")
            End Get
            Set(ByVal value As Integer)
                Me("id") = value
            End Set
        End Property

        Public Property keypath As String
            Get
                Return Me("keypath")
            End Get
            Set(ByVal value As String)
                Me("keypath") = value
            End Set
        End Property

        Public Property saved As Date
            Get
                Return Me("saved")
            End Get
            Set(ByVal value As Date)
                Me("saved") = value
            End Set
        End Property

        Public Property time As Date
            Get
                Return Me("time")
            End Get
            Set(ByVal value As Date)
                Me("time") = value
            End Set
        End Property

        Public Property file As String
            Get
                Return Me("file")
            End Get
            Set(ByVal value As String)
                Me("file") = value
            End Set
        End Property

        Public Property name As String
            Get
                Return Me("name")
            End Get
            Set(ByVal value As String)
                Me("name") = value
            End Set
        End Property

        Public Property server As String
            Get
                Return Me("server")
            End Get
            Set(ByVal value As String)
                Me("server") = value
            End Set
        End Property

        Public Property camera As String
            Get
                Return Me("camera")
            End Get
            Set(ByVal value As String)
                Me("camera") = value
            End Set
        End Property

        Public Property size As Double
            Get
                ' The property neither scales nor rounds, so the unit is up to whoever sets it. To
                ' store 1536 KB as MB, a caller sets 1.5.
                Return Me("size")
            End Get
            Set(ByVal value As Double)
                Me("size") = value
            End Set
        End Property

        Public Property flags As Integer
            Get
                ' Read as one Integer. A caller testing single bits masks the returned value
                ' itself, for example with (flags And 4) <> 0.
                Return Me("flags")
            End Get
            Set(ByVal value As Integer)
                Me("flags") = value
            End Set
        End Property

        Public Property note As String
            Get
                Return Me("note")
            End Get
            Set(ByVal value As String)
                Me("note") = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Typed wrapper for LOGS with five columns. It and EXPORT are the two tables here with a
    ''' remove method, and its id is a Long, unlike the Integer ids of most other tables.
    ''' </summary>
    Public Class LOGSDataTable
        Inherits TypedTable(Of LOGSRow)

        Public Sub New()
            MyBase.New("LOGS", "id", GetType(Long), "logtime", GetType(Date), "username", GetType(String), "actiontext", GetType(String), "actiondata", GetType(String))
        End Sub

        Public Function NewLOGSRow() As LOGSRow
            Return NewRow()
        End Function

        Public Sub AddLOGSRow(ByVal row As LOGSRow)
            Rows.Add(row)
        End Sub

        Public Sub RemoveLOGSRow(ByVal row As LOGSRow)
            ' As with RemoveEXPORTRow, the row is discarded at once instead of being marked
            ' Deleted, so later change tracking does not see it.
            Rows.Remove(row)
        End Sub

    End Class

    ''' <summary>
    ''' Row view of LOGS. logtime is a Date column and username, actiontext and actiondata are
    ''' Strings, each converted on read as in the other row classes.
    ''' </summary>
    Public Class LOGSRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property id As Long
            Get
                Return Me("id")
            End Get
            Set(ByVal value As Long)
                Me("id") = value
            End Set
        End Property

        Public Property logtime As Date
            Get
                Return Me("logtime")
            End Get
            Set(ByVal value As Date)
                Me("logtime") = value
            End Set
        End Property

        Public Property username As String
            Get
                Return Me("username")
            End Get
            Set(ByVal value As String)
                Me("username") = value
            End Set
        End Property

        Public Property actiontext As String
            Get
                Return Me("actiontext")
            End Get
            Set(ByVal value As String)
                Me("actiontext") = value
            End Set
        End Property

        Public Property actiondata As String
            Get
                Return Me("actiondata")
            End Get
            Set(ByVal value As String)
                Me("actiondata") = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Smallest table here: an Integer id and a name, two columns only.
    ''' </summary>
    Public Class METADEVICEDataTable
        Inherits TypedTable(Of METADEVICERow)

        Public Sub New()
            MyBase.New("METADEVICE", "id", GetType(Integer), "name", GetType(String))
        End Sub

        Public Function NewMETADEVICERow() As METADEVICERow
            Return NewRow()
        End Function

        Public Sub AddMETADEVICERow(ByVal row As METADEVICERow)
            Rows.Add(row)
        End Sub

    End Class

    ''' <summary>
    ''' Row view of METADEVICE with just two typed properties over the columns of the constructor.
    ''' </summary>
    Public Class METADEVICERow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property id As Integer
            Get
                Return Me("id")
            End Get
            Set(ByVal value As Integer)
                Me("id") = value
            End Set
        End Property

        Public Property name As String
            Get
                Return Me("name")
            End Get
            Set(ByVal value As String)
                Me("name") = value
            End Set
        End Property

    End Class

    Public Class METALISTDataTable
        Inherits TypedTable(Of METALISTRow)

        Public Sub New()
            ' Thirteen columns describing a span. starttime and stoptime are Date columns, and
            ' starttimestamp and stoptimestamp are Long ones. The table checks no order between
            ' start and stop, and no agreement between the Date and Long pairs.
            MyBase.New("METALIST", "id", GetType(Integer), "starttime", GetType(Date), "stoptime", GetType(Date), "server", GetType(String), "device", GetType(String), "source", GetType(String), "data", GetType(String), "starttimestamp", GetType(Long), "stoptimestamp", GetType(Long), "serverid", GetType(Integer), "deviceorobjectid", GetType(Integer), "sourceorelementid", GetType(Integer), "eventsourceid", GetType(Integer))
        End Sub

        Public Function NewMETALISTRow() As METALISTRow
            Return NewRow()
        End Function

        Public Sub AddMETALISTRow(ByVal row As METALISTRow)
            Rows.Add(row)
        End Sub

    End Class

    ''' <summary>
    ''' Row view of METALIST. The four trailing Integer properties read and write their columns as
    ''' is, with nothing added by the row.
    ''' </summary>
    Public Class METALISTRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property id As Integer
            Get
                Return Me("id")
            End Get
            Set(ByVal value As Integer)
                Me("id") = value
            End Set
        End Property

        Public Property starttime As Date
            Get
                Return Me("starttime")
            End Get
            Set(ByVal value As Date)
                Me("starttime") = value
            End Set
        End Property

        Public Property stoptime As Date
            Get
                Return Me("stoptime")
            End Get
            Set(ByVal value As Date)
                Me("stoptime") = value
            End Set
        End Property

        Public Property server As String
            Get
                Return Me("server")
            End Get
            Set(ByVal value As String)
                Me("server") = value
            End Set
        End Property

        Public Property device As String
            Get
                Return Me("device")
            End Get
            Set(ByVal value As String)
                Me("device") = value
            End Set
        End Property

        Public Property source As String
            Get
                Return Me("source")
            End Get
            Set(ByVal value As String)
                Me("source") = value
            End Set
        End Property

        Public Property data As String
            Get
                Return Me("data")
            End Get
            Set(ByVal value As String)
                Me("data") = value
            End Set
        End Property

        Public Property starttimestamp As Long
            Get
                Return Me("starttimestamp")
            End Get
            Set(ByVal value As Long)
                Me("starttimestamp") = value
            End Set
        End Property

        Public Property stoptimestamp As Long
            Get
                Return Me("stoptimestamp")
            End Get
            Set(ByVal value As Long)
                Me("stoptimestamp") = value
            End Set
        End Property

        Public Property serverid As Integer
            Get
                Return Me("serverid")
            End Get
            Set(ByVal value As Integer)
                Me("serverid") = value
            End Set
        End Property

        Public Property deviceorobjectid As Integer
            Get
                ' Integer column read through the same implicit conversion. DBNull.Value here
                ' throws InvalidCastException like every other getter.
                Return Me("deviceorobjectid")
            End Get
            Set(ByVal value As Integer)
                Me("deviceorobjectid") = value
            End Set
        End Property

        Public Property sourceorelementid As Integer
            Get
                Return Me("sourceorelementid")
            End Get
            Set(ByVal value As Integer)
                Me("sourceorelementid") = value
            End Set
        End Property

        Public Property eventsourceid As Integer
            Get
                Return Me("eventsourceid")
            End Get
            Set(ByVal value As Integer)
                Me("eventsourceid") = value
            End Set
        End Property

    End Class

    Public Class REPORTDataTable
        Inherits TypedTable(Of REPORTRow)

        Public Sub New()
            ' Six columns. action is a String column and userinternalid a Long, matching the
            ' column of the same name and type in BOOKMARK.
            MyBase.New("REPORT", "id", GetType(Integer), "name", GetType(String), "description", GetType(String), "username", GetType(String), "action", GetType(String), "userinternalid", GetType(Long))
        End Sub

        Public Function NewREPORTRow() As REPORTRow
            Return NewRow()
        End Function

        Public Sub AddREPORTRow(ByVal row As REPORTRow)
            Rows.Add(row)
        End Sub

    End Class

    ''' <summary>
    ''' Row view of REPORT, following the same typed-column pattern, with no fields of its own.
    ''' </summary>
    Public Class REPORTRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property id As Integer
            Get
                Return Me("id")
            End Get
            Set(ByVal value As Integer)
                Me("id") = value
            End Set
        End Property

        Public Property name As String
            Get
                Return Me("name")
            End Get
            Set(ByVal value As String)
                Me("name") = value
            End Set
        End Property

        Public Property description As String
            Get
                Return Me("description")
            End Get
            Set(ByVal value As String)
                Me("description") = value
            End Set
        End Property

        Public Property username As String
            Get
                Return Me("username")
            End Get
            Set(ByVal value As String)
                Me("username") = value
            End Set
        End Property

        Public Property action As String
            Get
                ' Returns the stored text unchanged. The row neither parses nor validates what
                ' action holds.
                Return Me("action")
            End Get
            Set(ByVal value As String)
                Me("action") = value
            End Set
        End Property

        Public Property userinternalid As Long
            Get
                Return Me("userinternalid")
            End Get
            Set(ByVal value As Long)
                Me("userinternalid") = value
            End Set
        End Property

    End Class

End Class
