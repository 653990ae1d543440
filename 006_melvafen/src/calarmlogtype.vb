''' <summary>
''' Classes for XML serialization of an alarm log. The root holds a list of alarm entries. Each
''' entry has a time, device, source, data text and a list of user comments, and each comment holds
''' a time, user id, user name and text. XmlSerializer reads and writes them through the public
''' properties, which only store and return their backing fields without checks. Both lists are
''' plain arrays, so adding an entry means replacing the array, and either array may be Nothing when
''' the XML has no such elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.nortevio.net/schemas/cAlarmLogSchema.xsd"), _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.nortevio.net/schemas/cAlarmLogSchema.xsd", IsNullable:=False)> _
Public Class cAlarmLog

    Private cAlarmField() As cAlarmLogCAlarm

    ''' <summary>
    ''' Because XmlElement names the element, each alarm is written as a repeated cAlarm element
    ''' directly under the root, with no wrapping array element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("cAlarm")> _
    Public Property cAlarm() As cAlarmLogCAlarm()
        Get
            Return Me.cAlarmField
        End Get
        Set(ByVal value As cAlarmLogCAlarm())
            Me.cAlarmField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.nortevio.net/schemas/cAlarmLogSchema.xsd")> _
Public Class cAlarmLogCAlarm

    Private timeField As Date

    Private deviceField As String

    Private sourceField As String

    Private dataField As String

    ''' <summary>
    ''' Stays Nothing for an alarm that has no comments.
    ''' </summary>
    Private cCommentField() As cAlarmLogCAlarmCComment

    ''' <summary>
    ''' XmlSerializer writes Date values in XML date-time form, so the value's Kind affects whether
    ''' a time zone offset appears.
    ''' </summary>
    Public Property time() As Date
        Get
            Return Me.timeField
        End Get
        Set(ByVal value As Date)
            Me.timeField = value
        End Set
    End Property

    Public Property device() As String
        Get
            Return Me.deviceField
        End Get
        Set(ByVal value As String)
            Me.deviceField = value
        End Set
    End Property

    Public Property source() As String
        Get
            Return Me.sourceField
        End Get
        Set(ByVal value As String)
            Me.sourceField = value
        End Set
    End Property

    Public Property data() As String
        Get
            Return Me.dataField
        End Get
        Set(ByVal value As String)
            Me.dataField = value
        End Set
    End Property

    ''' <summary>
    ''' Comments are likewise written as repeated cComment elements inside their alarm.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("cComment")> _
    Public Property cComment() As cAlarmLogCAlarmCComment()
        Get
            Return Me.cCommentField
        End Get
        Set(ByVal value As cAlarmLogCAlarmCComment())
            Me.cCommentField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.nortevio.net/schemas/cAlarmLogSchema.xsd")> _
Public Class cAlarmLogCAlarmCComment

    Private timeField As Date

    ''' <summary>
    ''' An Integer, so a comment whose XML lacks the userid element reads back as 0.
    ''' </summary>
    Private useridField As Integer

    Private usernameField As String

    Private textField As String

    Public Property time() As Date
        Get
            Return Me.timeField
        End Get
        Set(ByVal value As Date)
            Me.timeField = value
        End Set
    End Property

    Public Property userid() As Integer
        Get
            Return Me.useridField
        End Get
        Set(ByVal value As Integer)
            Me.useridField = value
        End Set
    End Property

    Public Property username() As String
        Get
            Return Me.usernameField
        End Get
        Set(ByVal value As String)
            Me.usernameField = value
        End Set
    End Property

    Public Property text() As String
        Get
            Return Me.textField
        End Get
        Set(ByVal value As String)
            Me.textField = value
        End Set
    End Property
End Class
