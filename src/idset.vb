''' <summary>
''' Holds one quiz record as plain fields and properties, with a public parameterless constructor so
''' it can be created empty and filled in. Every field is public alongside its property, so code can
''' go around either one. Type and Rank are strings here, unlike the Integer properties on Quiz. The
''' brackets on Type and Rank let those names be used as property names.
''' </summary>
Public Class idset
    Public Sub New()

    End Sub
    Public _id As Integer
    Public Property ID() As Integer
        Get
            Return Me._id
        End Get
        Set(ByVal Value As Integer)
            Me._id = Value
        End Set
    End Property
    Public _kana As String
    Public Property Kana() As String
        Get
            Return Me._kana
        End Get
        Set(ByVal Value As String)
            Me._kana = Value
        End Set
    End Property
    Public _body As String
    Public Property Body() As String
        Get
            Return Me._body
        End Get
        Set(ByVal Value As String)
            Me._body = Value
        End Set
    End Property
    Public _answer As String
    Public Property Answer() As String
        Get
            Return Me._answer
        End Get
        Set(ByVal Value As String)
            Me._answer = Value
        End Set
    End Property
    ''' <summary>
    ''' A string fits the string ids and names that Quiz's conversion functions take and return.
    ''' </summary>
    Public _type As String
    Public Property [Type]() As String
        Get
            Return Me._type
        End Get
        Set(ByVal Value As String)
            Me._type = Value
        End Set
    End Property
    Public _rank As String
    Public Property [Rank]() As String
        Get
            Return Me._rank
        End Get
        Set(ByVal Value As String)
            Me._rank = Value
        End Set
    End Property
    Public _printseq As Integer
    Public Property PrintSeq() As Integer
        Get
            Return Me._printseq
        End Get
        Set(ByVal Value As Integer)
            Me._printseq = Value
        End Set
    End Property
End Class
