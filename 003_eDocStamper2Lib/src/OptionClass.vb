''' <summary>
''' Four option holders, ListViewOptionClass, DataGridViewOptionClass, ComboBoxOptionClass and
''' ListBoxOptionClass, expose only Boolean properties over private fields. Every field starts
''' False, so a new instance has all options off until a caller sets them. Setters store the value
''' directly with no checks, and no property reads another. On DataGridViewOptionClass, for example,
''' HeaderOnly and ListOnly may both be True at once. ComboBoxOptionClass and ListBoxOptionClass
''' each carry the same single SaveListItems flag, and no instance shares state with another.
''' </summary>
Public Class ListViewOptionClass
    Private mHeaderOnly As Boolean = False

    Public Property HeaderOnly() As Boolean
        Get
            Return mHeaderOnly
        End Get
        Set(ByVal Value As Boolean)
            mHeaderOnly = Value
        End Set
    End Property
End Class

Public Class DataGridViewOptionClass
    Private mHeaderOnly As Boolean = False
    Private mListOnly As Boolean = False
    Private mSaveRowsReadOnly As Boolean = False

    Public Property HeaderOnly() As Boolean
        Get
            Return mHeaderOnly
        End Get
        Set(ByVal Value As Boolean)
            mHeaderOnly = Value
        End Set
    End Property

    Public Property ListOnly() As Boolean
        Get
            Return mListOnly
        End Get
        Set(ByVal Value As Boolean)
            mListOnly = Value
        End Set
    End Property

    Public Property SaveRowsReadOnly() As Boolean
        Get
            Return mSaveRowsReadOnly
        End Get
        Set(ByVal Value As Boolean)
            mSaveRowsReadOnly = Value
        End Set
    End Property
End Class

Public Class ComboBoxOptionClass
    Private mSaveListItems As Boolean = False

    Public Property SaveListItems() As Boolean
        Get
            Return mSaveListItems
        End Get
        Set(ByVal Value As Boolean)
            mSaveListItems = Value
        End Set
    End Property
End Class

Public Class ListBoxOptionClass
    Private mSaveListItems As Boolean = False

    Public Property SaveListItems() As Boolean
        Get
            Return mSaveListItems
        End Get
        Set(ByVal Value As Boolean)
            mSaveListItems = Value
        End Set
    End Property
End Class
