Imports System.IO
Imports System.Reflection
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test in a fresh working folder that holds its own copy of the database and Setting.xml,
''' as the program finds them beside it.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Private ReadOnly _home As String = Environment.CurrentDirectory
    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        For Each name As String In {"bakates_guide.db", "Setting.xml"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), Path.Combine(Folder, name))
        Next
        Environment.CurrentDirectory = Folder
    End Sub

    ''' <summary>Opens the main window as My.MyApplication does, through its default instance.</summary>
    Protected Shared Function StartMain() As bakates_guide.main
        Dim f As bakates_guide.main = bakates_guide.My.MyProject.Forms.main
        f.Show()
        Return f
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        HtmlCatcher.DetachAll()
        Application.OpenForms.Cast(Of Form).ToList().ForEach(Sub(f) f.Dispose())
        For i As Integer = 1 To 5
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
        Environment.CurrentDirectory = _home
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>Opens the working folder's database as the program does.</summary>
    Protected Shared Function Db() As Object
        Dim conn As New Finisar.SQLite.SQLiteConnection("Data Source=bakates_guide.db;New=False")
        conn.Open()
        Return conn
    End Function

    ''' <summary>Adds a live question to the copy of the database with plain SQL.</summary>
    Protected Sub AddQuiz(ByVal id As Integer, ByVal typeId As Integer, ByVal rankId As Integer, ByVal body As String, ByVal kana As String, ByVal answer As String, Optional ByVal user As String = "someone")
        Dim conn = Db()
        For Each sql As String In {"INSERT INTO MASTER VALUES (@ID, @TYPE, @RANK, @ID, 0)",
                                   "INSERT INTO BODY VALUES (@ID, @BODY, '2026-01-01', '2026-01-01', @USER, 0)",
                                   "INSERT INTO KANA VALUES (@ID, @KANA, 0)", "INSERT INTO ANSWER VALUES (@ID, @ANSWER, 0)"}
            Dim cmd = conn.CreateCommand()
            cmd.CommandText = sql
            cmd.Parameters.AddWithValue("@ID", id)
            cmd.Parameters.AddWithValue("@TYPE", typeId)
            cmd.Parameters.AddWithValue("@RANK", rankId)
            cmd.Parameters.AddWithValue("@BODY", body)
            cmd.Parameters.AddWithValue("@KANA", kana)
            cmd.Parameters.AddWithValue("@ANSWER", answer)
            cmd.Parameters.AddWithValue("@USER", user)
            cmd.ExecuteNonQuery()
        Next
        conn.Close()
    End Sub

    ''' <summary>Reads the column named V of a query on the given connection of the program.</summary>
    Protected Shared Function Query(ByVal conn As Object, ByVal sql As String) As List(Of String)
        Dim result As New List(Of String)
        Dim cmd = conn.CreateCommand()
        cmd.CommandText = sql
        Dim reader = cmd.ExecuteReader()
        While reader.Read()
            result.Add(CStr(reader("V")))
        End While
        reader.Close()
        Return result
    End Function

    Protected Shared Function Field(ByVal obj As Object, ByVal name As String) As Object
        Return obj.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(obj)
    End Function

    ''' <summary>Calls a protected or private method, such as a control's OnKeyDown.</summary>
    Protected Shared Sub Raise(ByVal obj As Object, ByVal method As String, ByVal arg As Object)
        obj.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(obj, {arg})
    End Sub

    ''' <summary>
    ''' Runs open, which shows a modal window of type T (a dialog or a message box), and answers that
    ''' window from inside its modal loop once the loop is idle; a failure in answer closes the window
    ''' and is thrown here.
    ''' </summary>
    Protected Shared Sub Modal(Of T As Form)(ByVal open As Action, ByVal answer As Action(Of T), Optional ByVal typeName As String = Nothing)
        Dim failure As Exception = Nothing
        Dim idle As EventHandler = Nothing
        idle = Sub()
                   Dim shown = Application.OpenForms.OfType(Of T)().LastOrDefault(Function(f) f.Visible AndAlso (typeName Is Nothing OrElse f.GetType().Name = typeName))
                   If shown Is Nothing Then Return
                   RemoveHandler Application.Idle, idle
                   Try
                       answer(shown)
                   Catch ex As Exception
                       failure = ex
                       shown.Close()
                   End Try
               End Sub
        AddHandler Application.Idle, idle
        open()
        RemoveHandler Application.Idle, idle
        If failure IsNot Nothing Then Throw New Exception("in the modal window", failure)
    End Sub
End Class

''' <summary>
''' WebBrowser has no engine under Mono and drops what is set to DocumentText. This takes the place
''' of its engine for one browser and keeps the last HTML that the program set.
''' </summary>
Public Class HtmlCatcher
    Inherits RealProxy

    Public Html As String = ""
    Private ReadOnly _owner As HtmlCatcher

    Private Sub New(ByVal type As Type, ByVal owner As HtmlCatcher)
        MyBase.New(type)
        _owner = If(owner, Me)
    End Sub

    Private Shared ReadOnly Host As FieldInfo = GetType(WebBrowserBase).GetField("webHost", BindingFlags.NonPublic Or BindingFlags.Instance)
    Private Shared ReadOnly Engines As New Dictionary(Of WebBrowser, Object)

    Public Shared Function Attach(ByVal browser As WebBrowser) As HtmlCatcher
        Dim catcher As New HtmlCatcher(Host.FieldType, Nothing)
        Engines(browser) = Host.GetValue(browser)
        Host.SetValue(browser, catcher.GetTransparentProxy())
        Return catcher
    End Function

    ''' <summary>Gives each browser its own engine back, so that it is disposed as usual.</summary>
    Public Shared Sub DetachAll()
        For Each pair In Engines
            Host.SetValue(pair.Key, pair.Value)
        Next
        Engines.Clear()
    End Sub

    Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
        Dim [call] As IMethodCallMessage = CType(msg, IMethodCallMessage)
        Dim method As MethodInfo = CType([call].MethodBase, MethodInfo)
        Dim ret As Object = Nothing
        If method.Name = "set_OuterHTML" Then
            _owner.Html = CStr([call].Args(0))
        ElseIf method.ReturnType.IsInterface Then
            ret = New HtmlCatcher(method.ReturnType, _owner).GetTransparentProxy()
        ElseIf method.ReturnType.IsValueType AndAlso method.ReturnType IsNot GetType(Void) Then
            ret = Activator.CreateInstance(method.ReturnType)
        End If
        Return New ReturnMessage(ret, Nothing, 0, [call].LogicalCallContext, [call])
    End Function
End Class
