Imports System.ComponentModel

'Now this is an easily bindable way to store and retirn name and values
<Serializable()>
<Bindable(True)>
Friend Class AFTListItem

    ''' <summary>
    ''' Leaves Name as an empty string and Value as 0.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal sName As String, ByVal iID As Integer)
        'The constructor
        'Set the values for the Name and Value
        mName = sName
        mValue = iID
    End Sub


    Private mValue As Integer = 0
    Private mName As String = ""

    'They have to be read/write if you would like them to display. The Bindable attribute 
    'isn't used specifically for data binding. If no property for a specific piece of data is marked as bindable, 
    'the underlying data won't be filled with data (even if data is connected).

    'The internal value of the list item
    <Bindable(True)>
    Public Property Value() As Integer
        Get
            Return mValue

        End Get
        Set(ByVal value As Integer)
            mValue = value
        End Set
    End Property
    'The displayed text of the list item
    <Bindable(True)>
    Public Property Name() As String
        Get
            ' Never returns Nothing, so the Trim calls in the list controls cannot fail on a
            ' name that was set to Nothing.
            If mName Is Nothing Then Return "" Else Return mName

        End Get
        Set(ByVal value As String)
            mName = value
        End Set
    End Property

    'The name the item stands for (a unit, a parameter), whatever text it shows. The items hold one
    'name only, so it is the displayed name.
    Friend ReadOnly Property InternalName() As String
        Get
            Return Name
        End Get
    End Property


    'Now Define whether or not you want to display the value for the object.
    'Here I only want to display the Name not the value. The Value field is private to the code.
    'it is used for searches and to pass info back and forth between objects
    Public Overrides Function ToString() As String
        ' Returns the field directly, so it can be Nothing where the Name property would give
        ' an empty string.
        Return mName
    End Function
End Class
