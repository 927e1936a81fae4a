''' <summary>
''' Holds the window and display preferences as public read/write properties so XmlSerializer can
''' round-trip the whole object to Setting.xml. The file name is relative, so it resolves against
''' the process's current directory. SettingWrite saves the instance it is called on. SettingRead
''' never changes its own instance: it builds and returns a separate Settings object that the caller
''' must keep.
''' </summary>
Public Class Settings
    Private _Position As System.Drawing.Point
    ''' <summary>
    ''' Trans is the only field with an initializer. XmlSerializer builds objects through the
    ''' parameterless constructor, so a file without a Trans element still yields 1.
    ''' </summary>
    Private _trans As Double = 1
    Private _ToolChip As Boolean
    Private _fontsize As FontSizeList
    Private _WindowSize As System.Drawing.Size
    Private _MatchingMode As MatchingModeList
    Private _SortMode As SortModeList
    Private _TopMost As Boolean

    Property Position() As System.Drawing.Point
        Get
            Return _Position
        End Get
        Set(ByVal Value As System.Drawing.Point)
            _Position = Value
        End Set
    End Property

    Property Trans() As Double
        Get
            Return _trans
        End Get
        Set(ByVal Value As Double)
            _trans = Value
        End Set
    End Property

    Property ToolChip() As Boolean
        Get
            Return _ToolChip
        End Get
        Set(ByVal Value As Boolean)
            _ToolChip = Value
        End Set
    End Property

    Public Enum FontSizeList
        Small
        Medium
        Large
    End Enum
    Property FontSize() As FontSizeList
        Get
            Return _fontsize
        End Get
        Set(ByVal Value As FontSizeList)
            _fontsize = Value
        End Set
    End Property

    Property WindowSize() As System.Drawing.Size
        Get
            Return _WindowSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            _WindowSize = Value
        End Set
    End Property

    Public Enum MatchingModeList
        PrefixMatching
        NormalMatching
    End Enum

    Property MatchingMode() As MatchingModeList
        Get
            Return _MatchingMode
        End Get
        Set(ByVal Value As MatchingModeList)
            _MatchingMode = Value
        End Set
    End Property

    Public Enum SortModeList
        AscendingOrder
        DescendingOrder
    End Enum

    Property SortMode() As SortModeList
        Get
            Return _SortMode
        End Get
        Set(ByVal Value As SortModeList)
            _SortMode = Value
        End Set
    End Property

    Property TopMost() As Boolean
        Get
            Return _TopMost
        End Get
        Set(ByVal Value As Boolean)
            _TopMost = Value
        End Set
    End Property

    Public Sub SettingWrite()
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(Settings))

        ' FileMode.Create replaces any existing Setting.xml, so each write saves the full current
        ' state rather than merging with the old file.
        Dim fs As New System.IO.FileStream("Setting.xml", System.IO.FileMode.Create)

        serializer.Serialize(fs, Me)

        ' Closing the stream flushes the serialized XML to disk.
        fs.Close()
    End Sub

    ''' <summary>
    ''' Callers must use the returned object, because the instance this is called on is left
    ''' untouched.
    ''' </summary>
    Public Function SettingRead() As Settings
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(Settings))

        ' Any failure, such as a missing file or bad XML, is swallowed and this default object is
        ' returned: Trans 1, FontSize Small, MatchingMode PrefixMatching, SortMode AscendingOrder,
        ' both flags False.
        Dim setting As New Settings
        Try
            Using fs As New System.IO.FileStream("Setting.xml", System.IO.FileMode.Open)

                ' The deserialized object replaces the default one only if reading and casting
                ' both succeed.
                setting = CType(serializer.Deserialize(fs), Settings)

            End Using
        Catch
        End Try

        Return setting
    End Function
End Class
