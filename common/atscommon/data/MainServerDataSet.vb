''' <summary>
''' The configuration of one server, as the server context holds it (servers(i).serverdataset).
''' </summary>
Public Class MainServerDataSet
    Inherits DataSet

    ''' <summary>
    ''' ReadOnly and set by initializers that run before the constructor body, so each field names
    ''' the table the constructor adds.
    ''' </summary>
    Public ReadOnly DEVICES As New DEVICESDataTable
    Public ReadOnly STREAMS As New STREAMSDataTable
    Public ReadOnly SECONDSTREAM As New SECONDSTREAMDataTable
    Public ReadOnly PRESETS As New PRESETSDataTable
    Public ReadOnly TOURS As New TOURSDataTable
    Public ReadOnly COMPLEXEVENT As New COMPLEXEVENTDataTable
    Public ReadOnly NEURALSOURCE As New NEURALSOURCEDataTable
    ''' <summary>
    ''' This dataset has its own instance of DEVICECERTDataTable, and MainAdministratorDataSet
    ''' creates another one, since one DataTable can sit in only one DataSet.
    ''' </summary>
    Public ReadOnly DEVICECERT As New DEVICECERTDataTable

    Public Sub New()
        ' The order here is the order in Tables: Tables(0) is DEVICES and Tables(7) is DEVICECERT.
        Tables.AddRange(New DataTable() {DEVICES, STREAMS, SECONDSTREAM, PRESETS, TOURS, COMPLEXEVENT, NEURALSOURCE, DEVICECERT})
    End Sub

    Public Class DEVICESDataTable
        Inherits TypedTable(Of DEVICESRow)

        Public Sub New()
            ' Thirteen columns, id as Short and the rest as String or Integer, and DEVICESRow has
            ' one property for each.
            MyBase.New("DEVICES", "id", GetType(Short), "name", GetType(String), "devicetypeid", GetType(Integer), "ptz", GetType(Integer), "port", GetType(Integer), "usessl", GetType(Integer), "detailoffset", GetType(Integer), "recordoffset", GetType(Integer), "previewoffset", GetType(Integer), "dewarptype", GetType(Integer), "dewarporientation", GetType(Integer), "dewarpwidth", GetType(Integer), "dewarpaspect", GetType(Integer))
        End Sub

    End Class

    ''' <summary>
    ''' Rows are built through the Friend constructor below, so code in another assembly cannot
    ''' create a DEVICESRow directly.
    ''' </summary>
    Public Class DEVICESRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Short, like the column. The deviceid columns of the other tables in this dataset are
        ''' Short too, so an id can be compared with them without conversion.
        ''' </summary>
        Public ReadOnly Property id As Short
            Get
                Return Me("id")
            End Get
        End Property

        Public ReadOnly Property name As String
            Get
                ' Return converts the stored Object to String; a DBNull name throws
                ' InvalidCastException.
                Return Me("name")
            End Get
        End Property

        Public ReadOnly Property devicetypeid As Integer
            Get
                Return Me("devicetypeid")
            End Get
        End Property

        Public ReadOnly Property ptz As Integer
            Get
                Return Me("ptz")
            End Get
        End Property

        ''' <summary>
        ''' port and usessl are both Integer; usessl is not a Boolean, so a caller compares it with
        ''' a number.
        ''' </summary>
        Public ReadOnly Property port As Integer
            Get
                Return Me("port")
            End Get
        End Property

        Public ReadOnly Property usessl As Integer
            Get
                Return Me("usessl")
            End Get
        End Property

        ''' <summary>
        ''' detailoffset, recordoffset and previewoffset are three separate Integer columns, each
        ''' read through its own property.
        ''' </summary>
        Public ReadOnly Property detailoffset As Integer
            Get
                Return Me("detailoffset")
            End Get
        End Property

        Public ReadOnly Property recordoffset As Integer
            Get
                Return Me("recordoffset")
            End Get
        End Property

        Public ReadOnly Property previewoffset As Integer
            Get
                Return Me("previewoffset")
            End Get
        End Property

        ''' <summary>
        ''' The four dewarp columns are Integer here, while DEWARP in MainAdministratorDataSet
        ''' stores Single values in data1 to data3.
        ''' </summary>
        Public ReadOnly Property dewarptype As Integer
            Get
                Return Me("dewarptype")
            End Get
        End Property

        Public ReadOnly Property dewarporientation As Integer
            Get
                Return Me("dewarporientation")
            End Get
        End Property

        Public ReadOnly Property dewarpwidth As Integer
            Get
                Return Me("dewarpwidth")
            End Get
        End Property

        Public ReadOnly Property dewarpaspect As Integer
            Get
                Return Me("dewarpaspect")
            End Get
        End Property

    End Class

    Public Class STREAMSDataTable
        Inherits TypedTable(Of STREAMSRow)

        Public Sub New()
            ' deviceid comes first and is Short like DEVICES.id; STREAMSRow exposes every column
            ' except deviceid, which is read by name.
            MyBase.New("STREAMS", "deviceid", GetType(Short), "buffer", GetType(Integer), "primaryframerate", GetType(Integer), "secondaryframerate", GetType(Integer), "secondstream", GetType(Integer))
        End Sub

    End Class

    Public Class STREAMSRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' buffer, primaryframerate and secondaryframerate exist under the same names in
        ''' SECONDSTREAM, but each table's row reads only its own columns.
        ''' </summary>
        Public ReadOnly Property buffer As Integer
            Get
                Return Me("buffer")
            End Get
        End Property

        Public ReadOnly Property primaryframerate As Integer
            Get
                Return Me("primaryframerate")
            End Get
        End Property

        Public ReadOnly Property secondaryframerate As Integer
            Get
                Return Me("secondaryframerate")
            End Get
        End Property

        ''' <summary>
        ''' An Integer column read as Integer; a DBNull cell throws InvalidCastException.
        ''' </summary>
        Public ReadOnly Property secondstream As Integer
            Get
                Return Me("secondstream")
            End Get
        End Property

    End Class

    Public Class SECONDSTREAMDataTable
        Inherits TypedTable(Of SECONDSTREAMRow)

        Public Sub New()
            ' Same columns as STREAMS without secondstream, so the two row types share buffer and
            ' both frame-rate properties.
            MyBase.New("SECONDSTREAM", "deviceid", GetType(Short), "buffer", GetType(Integer), "primaryframerate", GetType(Integer), "secondaryframerate", GetType(Integer))
        End Sub

    End Class

    Public Class SECONDSTREAMRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public ReadOnly Property buffer As Integer
            Get
                Return Me("buffer")
            End Get
        End Property

        Public ReadOnly Property primaryframerate As Integer
            Get
                Return Me("primaryframerate")
            End Get
        End Property

        Public ReadOnly Property secondaryframerate As Integer
            Get
                Return Me("secondaryframerate")
            End Get
        End Property

    End Class

    Public Class PRESETSDataTable
        Inherits TypedTable(Of PRESETSRow)

        Public Sub New()
            ' The table holds both deviceid and id; PRESETSRow exposes id and name but not
            ' deviceid, which is read by column name.
            MyBase.New("PRESETS", "deviceid", GetType(Short), "id", GetType(Integer), "name", GetType(String))
        End Sub

    End Class

    Public Class PRESETSRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Converted from the Integer id column; this is the preset id, not the device id.
        ''' </summary>
        Public ReadOnly Property id As Integer
            Get
                Return Me("id")
            End Get
        End Property

        Public ReadOnly Property name As String
            Get
                Return Me("name")
            End Get
        End Property

    End Class

    Public Class TOURSDataTable
        Inherits TypedTable(Of TOURSRow)

        Public Sub New()
            ' Same three columns and types as PRESETS.
            MyBase.New("TOURS", "deviceid", GetType(Short), "id", GetType(Integer), "name", GetType(String))
        End Sub

    End Class

    ''' <summary>
    ''' There are no typed properties: deviceid, id and name are read by column name, such as
    ''' row("name").
    ''' </summary>
    Public Class TOURSRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

    End Class

    Public Class COMPLEXEVENTDataTable
        Inherits TypedTable(Of COMPLEXEVENTRow)

        Public Sub New()
            ' COMPLEXEVENT and NEURALSOURCE share this layout of deviceid, sourceid and name, and
            ' both row types expose only name.
            MyBase.New("COMPLEXEVENT", "deviceid", GetType(Short), "sourceid", GetType(Integer), "name", GetType(String))
        End Sub

    End Class

    Public Class COMPLEXEVENTRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public ReadOnly Property name As String
            Get
                Return Me("name")
            End Get
        End Property

    End Class

    Public Class NEURALSOURCEDataTable
        Inherits TypedTable(Of NEURALSOURCERow)

        Public Sub New()
            ' sourceid is Integer here as in COMPLEXEVENT; it is read by column name.
            MyBase.New("NEURALSOURCE", "deviceid", GetType(Short), "sourceid", GetType(Integer), "name", GetType(String))
        End Sub

    End Class

    Public Class NEURALSOURCERow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' A DBNull name throws InvalidCastException rather than giving Nothing.
        ''' </summary>
        Public ReadOnly Property name As String
            Get
                Return Me("name")
            End Get
        End Property

    End Class

    Public Class DEVICECERTDataTable
        Inherits TypedTable(Of DEVICECERTRow)

        Public Sub New()
            ' MainAdministratorDataSet builds this same table type, so a change to these two
            ' columns changes both datasets.
            MyBase.New("DEVICECERT", "id", GetType(Short), "subject", GetType(String))
        End Sub

    End Class

    Public Class DEVICECERTRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' A DBNull subject throws InvalidCastException instead of giving Nothing; id is read by
        ''' column name.
        ''' </summary>
        Public ReadOnly Property subject As String
            Get
                Return Me("subject")
            End Get
        End Property

    End Class

End Class

''' <summary>
''' The older name of MainServerDataSet.
''' </summary>
Public Class cServerDataSet
    Inherits MainServerDataSet
End Class
