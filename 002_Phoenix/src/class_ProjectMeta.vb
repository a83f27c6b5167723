' Holds a project's descriptive data for a property grid: title, author, version, dates and notes.
' Contract (days left) and Deadline are two views of one due date, and setting either one
' recomputes the other relative to today. Clone is shallow, so a clone shares the same Version
' object.
Imports System.ComponentModel

<Serializable()> _
Public Class class_ProjectMeta
    Implements ICloneable

    Private _title As String
    Private _type As String
    Private _target As String
    Private _company As String
    Private _author As String
    Private _author2 As String
    ''' <summary>
    ''' _version and _lastbuild are public so other code can set them directly; the LastBuild
    ''' property itself is read-only.
    ''' </summary>
    Public _version As Version
    Private _creationdate As Date
    Public _lastbuild As Date
    Private _deadline As Date
    Private _contract As Integer
    Private _notes As String

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone
    End Function

    ''' <summary>
    ''' Falls back to "Anonymous" if Environment.UserName throws. Contract is set to 90 here,
    ''' so Deadline starts 90 days from today.
    ''' </summary>
    Public Sub New()
        Dim UserName As String = "Anonymous"
        Try
            UserName = Environment.UserName
        Catch ex As Exception

        End Try

        _type = "App"
        _company = ""
        _author = UserName
        _version = New Version(0, 0, 1)
        _creationdate = Date.Today
        _lastbuild = Date.Now
        ' Set through the property rather than the field, so the deadline is computed as well.
        Contract = 90
        _notes = "Make it happen!"
    End Sub


    Public Property Title() As String
        Get
            Return _title
        End Get
        Set(ByVal value As String)
            _title = value
        End Set
    End Property
    Public Property Type() As String
        Get
            Return _type
        End Get
        Set(ByVal value As String)
            _type = value
        End Set
    End Property

    Public Property Author() As String
        Get
            Return _author
        End Get
        Set(ByVal value As String)
            _author = value
        End Set
    End Property

    Property Company() As String
        Get
            Return _company
        End Get
        Set(ByVal value As String)
            _company = value
        End Set
    End Property


    <DisplayName("Days Left")> _
    Property Contract() As Integer
        Get
            ' The count is stored, not recomputed, so it is the day count as of the last time
            ' Contract or Deadline was set; it does not shrink as days pass.
            Return _contract
        End Get
        Set(ByVal value As Integer)
            ' Example: setting 30 makes the deadline today plus 30 days at midnight, since
            ' Date.Today has no time part.
            _deadline = Date.Today.Add(TimeSpan.FromDays(value))
            _contract = value
        End Set
    End Property

    <DisplayName("Deadline Date")> _
    Property Deadline() As Date
        Get
            Return _deadline.Date
        End Get
        Set(ByVal value As Date)
            ' Today minus the deadline, negated, gives the whole days ahead, and .Days truncates.
            ' A deadline 30 days ahead at 15:00 gives -30.625 days, then 30. A past date gives a
            ' negative count.
            _contract = 0 - Date.Today.Subtract(value).Days
            _deadline = value.Date
        End Set
    End Property

    <DisplayName("Last Build")> _
    Public ReadOnly Property LastBuild() As Date
        Get
            Return _lastbuild
        End Get
    End Property

    Property Version() As Version
        Get
            Return _version
        End Get
        Set(ByVal value As Version)
            _version = value
        End Set
    End Property

    Property Notes() As String
        Get
            Return _notes
        End Get
        Set(ByVal value As String)
            _notes = value
        End Set
    End Property


    <DisplayName("Created On")> _
    Public ReadOnly Property CreationDate() As Date
        Get
            ' Only the date part is returned.
            Return _creationdate.Date
        End Get
    End Property


End Class
