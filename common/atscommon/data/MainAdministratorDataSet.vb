''' <summary>
''' The system-wide configuration the administrator context holds (admindataset).
''' </summary>
Public Class MainAdministratorDataSet
    Inherits DataSet

    ''' <summary>
    ''' The fields are ReadOnly and set by their initializers, which run before the constructor
    ''' body, so each one refers to the table object the constructor puts into Tables.
    ''' </summary>
    Public ReadOnly SERVERS As New SERVERSDataTable
    Public ReadOnly USERS As New USERSDataTable
    Public ReadOnly DEWARP As New DEWARPDataTable
    Public ReadOnly OBJECTS As New OBJECTSDataTable
    Public ReadOnly OBJECTELEMENTS As New OBJECTELEMENTSDataTable
    Public ReadOnly REPORTPROFILE As New REPORTPROFILEDataTable
    Public ReadOnly REPORTTASK As New REPORTTASKDataTable
    Public ReadOnly SMTP As New SMTPDataTable
    ''' <summary>
    ''' This is a new instance of the server dataset's table type rather than one taken from a
    ''' MainServerDataSet. A DataTable can belong to only one DataSet, and adding a table that
    ''' already has one makes Tables.AddRange throw an ArgumentException.
    ''' </summary>
    Public ReadOnly DEVICECERT As New MainServerDataSet.DEVICECERTDataTable

    Public Sub New()
        ' The array order is the order in Tables, so Tables(0) is SERVERS and Tables(8) is
        ' DEVICECERT. A table left out of this array stays outside the DataSet even though its
        ' field exists.
        Tables.AddRange(New DataTable() {SERVERS, USERS, DEWARP, OBJECTS, OBJECTELEMENTS, REPORTPROFILE, REPORTTASK, SMTP, DEVICECERT})
    End Sub

    Public Class SERVERSDataTable
        Inherits TypedTable(Of SERVERSRow)

        Public Sub New()
            ' After "SERVERS" the arguments give each column name followed by its type, here id as
            ' Short and centralizedata as Integer.
            MyBase.New("SERVERS", "id", GetType(Short), "centralizedata", GetType(Integer))
        End Sub

    End Class

    Public Class SERVERSRow
        Inherits DataRow

        ''' <summary>
        ''' Friend keeps this constructor out of reach of other assemblies, and user code cannot
        ''' make a DataRowBuilder, so rows of this type come into being through their DataTable.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Return converts the stored Object to Integer, and a DBNull cell makes that conversion
        ''' throw InvalidCastException, so the value must be set before it is read. The id column
        ''' has no property and is read by name.
        ''' </summary>
        Public ReadOnly Property centralizedata As Integer
            Get
                Return Me("centralizedata")
            End Get
        End Property

    End Class

    Public Class USERSDataTable
        Inherits TypedTable(Of USERSRow)

        Public Sub New()
            ' internalid is Long while id is Integer; REPORTPROFILE.userinternalid is declared
            ' Long as well, so both hold the same range of values.
            MyBase.New("USERS", "id", GetType(Integer), "internalid", GetType(Long), "username", GetType(String))
        End Sub

    End Class

    Public Class USERSRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' A DBNull cell throws InvalidCastException here instead of returning Nothing; id and
        ''' internalid are reached only by column name.
        ''' </summary>
        Public ReadOnly Property username As String
            Get
                Return Me("username")
            End Get
        End Property

    End Class

    Public Class DEWARPDataTable
        Inherits TypedTable(Of DEWARPRow)

        Public Sub New()
            ' All three data columns are Single, matching the Single properties of DEWARPRow, so
            ' reading them needs no widening or rounding.
            MyBase.New("DEWARP", "id", GetType(Integer), "data1", GetType(Single), "data2", GetType(Single), "data3", GetType(Single))
        End Sub

    End Class

    Public Class DEWARPRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Each of data1 to data3 reads its own column; a DBNull cell throws InvalidCastException.
        ''' </summary>
        Public ReadOnly Property data1 As Single
            Get
                Return Me("data1")
            End Get
        End Property

        Public ReadOnly Property data2 As Single
            Get
                Return Me("data2")
            End Get
        End Property

        Public ReadOnly Property data3 As Single
            Get
                Return Me("data3")
            End Get
        End Property

    End Class

    Public Class OBJECTSDataTable
        Inherits TypedTable(Of OBJECTSRow)

        Public Sub New()
            ' Two columns, id as Integer and name as String, and OBJECTSRow exposes both.
            MyBase.New("OBJECTS", "id", GetType(Integer), "name", GetType(String))
        End Sub

    End Class

    Public Class OBJECTSRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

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

    Public Class OBJECTELEMENTSDataTable
        Inherits TypedTable(Of OBJECTELEMENTSRow)

        Public Sub New()
            ' There is no id column: objectid comes first, with the same Integer type as
            ' OBJECTS.id, and userid and name follow.
            MyBase.New("OBJECTELEMENTS", "objectid", GetType(Integer), "userid", GetType(Integer), "name", GetType(String))
        End Sub

    End Class

    Public Class OBJECTELEMENTSRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' objectid has no property here and is read by column name.
        ''' </summary>
        Public ReadOnly Property userid As Integer
            Get
                Return Me("userid")
            End Get
        End Property

        Public ReadOnly Property name As String
            Get
                Return Me("name")
            End Get
        End Property

    End Class

    Public Class REPORTPROFILEDataTable
        Inherits TypedTable(Of REPORTPROFILERow)

        Public Sub New()
            ' Twelve columns follow the table name, from id to datakey, and REPORTPROFILERow has
            ' one property for each, in the same order.
            MyBase.New("REPORTPROFILE", "id", GetType(Integer), "name", GetType(String), "description", GetType(String), "userinternalid", GetType(Long), "period", GetType(Integer), "charttype", GetType(Integer), "axis", GetType(Integer), "scheme", GetType(Integer), "colorindex", GetType(Integer), "options", GetType(Integer), "title", GetType(String), "datakey", GetType(String))
        End Sub

    End Class

    Public Class REPORTPROFILERow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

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

        Public ReadOnly Property description As String
            Get
                Return Me("description")
            End Get
        End Property

        ''' <summary>
        ''' Declared Long like its column and like USERS.internalid, so a value beyond Integer range
        ''' reads back intact.
        ''' </summary>
        Public ReadOnly Property userinternalid As Long
            Get
                Return Me("userinternalid")
            End Get
        End Property

        Public ReadOnly Property period As Integer
            Get
                Return Me("period")
            End Get
        End Property

        Public ReadOnly Property charttype As Integer
            Get
                Return Me("charttype")
            End Get
        End Property

        Public ReadOnly Property axis As Integer
            Get
                Return Me("axis")
            End Get
        End Property

        Public ReadOnly Property scheme As Integer
            Get
                Return Me("scheme")
            End Get
        End Property

        Public ReadOnly Property colorindex As Integer
            Get
                Return Me("colorindex")
            End Get
        End Property

        Public ReadOnly Property options As Integer
            Get
                Return Me("options")
            End Get
        End Property

        Public ReadOnly Property title As String
            Get
                Return Me("title")
            End Get
        End Property

        Public ReadOnly Property datakey As String
            Get
                Return Me("datakey")
            End Get
        End Property

    End Class

    Public Class REPORTTASKDataTable
        Inherits TypedTable(Of REPORTTASKRow)

        Public Sub New()
            ' Thirteen columns run from id to usetls, and REPORTTASKRow has properties for all but
            ' id. basedate is kept as String and usetls as Integer, so callers parse the date text
            ' and compare the flag with a number themselves.
            MyBase.New("REPORTTASK", "id", GetType(Integer), "name", GetType(String), "format", GetType(Integer), "background", GetType(Integer), "orientation", GetType(Integer), "quality", GetType(Integer), "basedate", GetType(String), "repeat", GetType(Integer), "destination", GetType(String), "source", GetType(String), "server", GetType(String), "credentials", GetType(String), "usetls", GetType(Integer))
        End Sub

    End Class

    Public Class REPORTTASKRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public ReadOnly Property name As String
            Get
                Return Me("name")
            End Get
        End Property

        Public ReadOnly Property format As Integer
            Get
                Return Me("format")
            End Get
        End Property

        Public ReadOnly Property background As Integer
            Get
                Return Me("background")
            End Get
        End Property

        Public ReadOnly Property orientation As Integer
            Get
                Return Me("orientation")
            End Get
        End Property

        Public ReadOnly Property quality As Integer
            Get
                Return Me("quality")
            End Get
        End Property

        ''' <summary>
        ''' Returns the stored text unchanged; no date parsing happens in this class.
        ''' </summary>
        Public ReadOnly Property basedate As String
            Get
                Return Me("basedate")
            End Get
        End Property

        Public ReadOnly Property repeat As Integer
            Get
                Return Me("repeat")
            End Get
        End Property

        Public ReadOnly Property destination As String
            Get
                Return Me("destination")
            End Get
        End Property

        Public ReadOnly Property source As String
            Get
                Return Me("source")
            End Get
        End Property

        Public ReadOnly Property server As String
            Get
                Return Me("server")
            End Get
        End Property

        Public ReadOnly Property credentials As String
            Get
                Return Me("credentials")
            End Get
        End Property

        ''' <summary>
        ''' This is Integer, not Boolean, so a caller tests it against a number such as 0.
        ''' </summary>
        Public ReadOnly Property usetls As Integer
            Get
                Return Me("usetls")
            End Get
        End Property

    End Class

    Public Class SMTPDataTable
        Inherits TypedTable(Of SMTPRow)

        Public Sub New()
            ' Same two-column layout as OBJECTS: id as Integer, name as String.
            MyBase.New("SMTP", "id", GetType(Integer), "name", GetType(String))
        End Sub

    End Class

    Public Class SMTPRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Converted from the Integer column; a DBNull cell throws InvalidCastException.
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

End Class
