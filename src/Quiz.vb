''' <summary>
''' Holds one quiz question's text, reading, answer, classification and audit fields, and translates
''' its type and rank between ids, display names and list positions. The type and rank lists are
''' NameValueCollections handed in at construction, with ids as keys and names as values. The
''' conversion functions only read those two collections, so they work whenever the collections are
''' set and do not depend on the quiz's own Type or Rank values. Ids pass through the converters as
''' strings, so callers must convert the Integer Type and Rank properties themselves.
''' </summary>
Public Class Quiz
    Private _qid As Integer         'Member $qid 問題のID
    Private _body As String           'Member $body 問題文
    Private _kana As String         'Member $kana 読み仮名
    Private _answer As String       'Member $answer 答え
    Private _type As Integer            'Member $t 問題分類タイプ(その他,ハードウェア,ソフトウェア,ネットワーク等)
    Private _rank As Integer            'Member $rank 難易度
    Private _printSeq As Integer
    Private _update As Date          'Member $update 更新日
    Private _create As Date         'Member $create 生成日
    Private _userid As String      'Member $userid アカウント
    ''' <summary>
    ''' The caller's collection object itself is stored, not a copy, so later changes the caller
    ''' makes to it show up in every lookup here.
    ''' </summary>
    Private hasRankList As Collections.Specialized.NameValueCollection
    Private hasTypeList As Collections.Specialized.NameValueCollection
    Property Body() As String        '問題文を返します
        Get
            Return _body
        End Get
        Set(ByVal Value As String)
            _body = Value
        End Set
    End Property
    Property Kana() As String       '読み仮名を返します
        Get
            Return _kana
        End Get
        Set(ByVal Value As String)
            _kana = Value
        End Set
    End Property
    Property Answer() As String     '答えを返します
        Get
            Return _answer
        End Get
        Set(ByVal Value As String)
            _answer = Value
        End Set
    End Property
    Property Type() As Integer      '分類タイプを入出力します
        Get
            Return _type
        End Get
        Set(ByVal Value As Integer)
            _type = Value
        End Set
    End Property
    Property Rank() As Integer      '難易度を入出力します
        Get
            Return _rank
        End Get
        Set(ByVal Value As Integer)
            _rank = Value
        End Set
    End Property
    Property QuizID() As Integer    'IDを返します
        Get
            Return _qid
        End Get
        Set(ByVal Value As Integer)
            _qid = Value
        End Set
    End Property
    Property PrintSeq() As Integer
        Get
            Return _printSeq
        End Get
        Set(ByVal Value As Integer)
            _printSeq = Value
        End Set
    End Property
    Property UpdateDate() As Date         '更新日を返します
        Get
            Return _update
        End Get
        Set(ByVal Value As Date)
            _update = Value
        End Set
    End Property
    Property CreateDate() As Date         '生成日を返します
        Get
            Return _create
        End Get
        Set(ByVal Value As Date)
            _create = Value
        End Set
    End Property
    Property UpdateUser() As String      'アカウントを返します
        Get
            Return _userid
        End Get
        Set(ByVal Value As String)
            _userid = Value
        End Set
    End Property

    Sub New(ByVal hasType As Collections.Specialized.NameValueCollection, ByVal hasRank As Collections.Specialized.NameValueCollection)
        hasRankList = hasRank
        hasTypeList = hasType

        ' A new quiz starts with -1 as its id until a caller assigns a real one.
        QuizID = -1
        ' Each Date.Now call reads the clock separately, so UpdateDate and CreateDate may differ
        ' by a tick.
        UpdateDate = Date.Now
        CreateDate = Date.Now
    End Sub
    ''' <summary>タイプ名をタイプIDに書き換えます</summary>
    Public Function TypeName2TypeId(ByVal strTypeName As String) As String
        ' This is the result when no name in the list matches.
        Dim strTypeId As String = "0"
        For Each id As String In hasTypeList.Keys
            ' There is no early exit, so if two ids share a name, the one later in key order wins:
            ' with keys "1" and "2" both named "HW", the result is "2".
            If hasTypeList.Item(id) = strTypeName Then strTypeId = id
        Next
        Return strTypeId
    End Function
    ''' <summary>DBから取得したデータならその問題に設定されているタイプIDをタイプ名に書き換えます</summary>
    Public Function TypeId2TypeName(ByVal intTypeId As String) As String
        ' NameValueCollection.Item returns Nothing for an id that is not a key, so an unknown id
        ' yields Nothing rather than an error.
        Return (Me.hasTypeList.Item(intTypeId))
    End Function
    ''' <summary> タイプIDをタイプリストのインデックスに書き換えます </summary>
    Public Function TypeId2TypeIndex(ByVal intTypeId As String) As Integer
        Dim i As Integer
        ' This stays -1 when the id is not among the keys.
        Dim hit As Integer = -1

        i = 0
        For Each id As String In Me.hasTypeList.Keys
            If id = intTypeId Then
                ' i counts keys in enumeration order: with keys "0", "3", "5" and id "5", hit
                ' becomes 2.
                hit = i
            End If
            i += 1
        Next
        Return hit
    End Function
    ''' <summary>ランク名をランクIDに書き換えます</summary>
    Public Function RankName2RankId(ByVal strRankName As String) As String
        ' This mirrors TypeName2TypeId and returns "0" when no rank name matches.
        Dim strRankId As String = "0"
        For Each id As String In hasRankList.Keys
            ' The last matching id in key order wins, as with types.
            If hasRankList.Item(id) = strRankName Then strRankId = id
        Next
        Return strRankId
    End Function
    ''' <summary>DBから取得したデータならその問題に設定されているランクIDをランク名に書き換えます</summary>
    Public Function RankId2RankName(ByVal intRankId As String) As String
        ' An unknown rank id yields Nothing.
        Return (Me.hasRankList.Item(intRankId))
    End Function
    ''' <summary> ランクIDをランクリストのインデックスに書き換えます </summary>
    Public Function RankId2RankIndex(ByVal intRankId As String) As Integer
        Dim i As Integer
        Dim hit As Integer = -1

        i = 0
        For Each id As String In Me.hasRankList.Keys
            If id = intRankId Then
                ' This gives the position of the id in the rank key order, or -1 if it is absent.
                hit = i
            End If
            i += 1
        Next
        Return hit
    End Function

End Class
