' Holds one job entry taken from the attributes of an XML file node and exposes each value as a
' read-only property. ReadAttributes must run before the properties mean anything. The caller
' creates a fresh instance per node for that reason. Attributes absent from the node leave their
' field Nothing, and unrecognized attribute names are ignored.
Imports System.Xml
Public Class CurrentFile

    ''' <summary>
    ''' One field per known attribute, holding the raw attribute text unconverted.
    ''' </summary>
    Dim sjob_id As String
    Dim sjob_name As String
    Dim sdepartment_name As String
    Dim spath As String
    Dim sreference As String
    Dim stemplate As String
    Dim sdemographic_1 As String
    Dim sdemographic_2 As String
    Dim sdemographic_3 As String
    Dim sdictator As String
    Dim sdictator_first_name As String
    Dim sdictator_last_name As String
    Dim sopen_time As String
    Dim spriority As String
    Dim slength As String

    ''' <summary>
    ''' Assigns only the fields whose attributes appear. Calling this again on another node
    ''' overwrites matching fields but keeps values the new node lacks.
    ''' </summary>
    Public Sub ReadAttributes(ByVal node As XmlNode)
        Dim attr As XmlAttribute

        For Each attr In node.Attributes

            Select Case attr.Name
                Case "job_id" : sjob_id = attr.InnerText
                Case "job_name" : sjob_name = attr.InnerText
                Case "department_name" : sdepartment_name = attr.InnerText
                ' Holds the source address that the caller hands to WebClient for the download.
                Case "path" : spath = attr.InnerText
                Case "reference" : sreference = attr.InnerText
                Case "template" : stemplate = attr.InnerText
                Case "demographic_1" : sdemographic_1 = attr.InnerText
                Case "demographic_2" : sdemographic_2 = attr.InnerText
                Case "demographic_3" : sdemographic_3 = attr.InnerText
                ' Used as the list column and as the "Dictator (Last,First)" naming choice. The
                ' "(FirstLast)" choice joins the two fields below with no separator.
                Case "dictator" : sdictator = attr.InnerText
                Case "dictator_first_name" : sdictator_first_name = attr.InnerText
                Case "dictator_last_name" : sdictator_last_name = attr.InnerText
                ' Kept as text and shown unparsed in the list.
                Case "open_time" : sopen_time = attr.InnerText
                Case "priority" : spriority = attr.InnerText
                Case "length" : slength = attr.InnerText
            End Select

        Next

    End Sub

#Region "Properties"

    ''' <summary>
    ''' Properties are typed Object but always hold a String or Nothing; callers rely on implicit
    ''' conversion to use them as strings.
    ''' </summary>
    ReadOnly Property JobId() As Object
        Get
            Return sjob_id
        End Get
    End Property
    ReadOnly Property JobName() As Object
        Get
            Return sjob_name
        End Get
    End Property
    ReadOnly Property Department() As Object
        Get
            Return sdepartment_name
        End Get
    End Property
    ReadOnly Property Path() As Object
        Get
            Return spath
        End Get
    End Property
    ReadOnly Property Reference() As Object
        Get
            Return sreference
        End Get
    End Property
    ReadOnly Property Template() As Object
        Get
            Return stemplate
        End Get
    End Property
    ReadOnly Property Demographic1() As Object
        Get
            Return sdemographic_1
        End Get
    End Property
    ReadOnly Property Demographic2() As Object
        Get
            Return sdemographic_2
        End Get
    End Property
    ReadOnly Property Demographic3() As Object
        Get
            Return sdemographic_3
        End Get
    End Property
    ReadOnly Property Dictator() As Object
        Get
            Return sdictator
        End Get
    End Property
    ReadOnly Property DictatorFirstName() As Object
        Get
            Return sdictator_first_name
        End Get
    End Property
    ReadOnly Property DictatorLastName() As Object
        Get
            Return sdictator_last_name
        End Get
    End Property
    ReadOnly Property OpenTime() As Object
        Get
            Return sopen_time
        End Get
    End Property
    ReadOnly Property Priority() As Object
        Get
            Return spriority
        End Get
    End Property
    ReadOnly Property Length() As Object
        Get
            Return slength
        End Get
    End Property

#End Region

End Class
